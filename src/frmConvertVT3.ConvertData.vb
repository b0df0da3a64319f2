' Converts the data of an older V3 installation into the current installation when the
' convert-data button is clicked. One long handler runs fixed phases in order: installed
' vocabulary files, installed media, dictionaries and speech-recognizer data, public vocabulary,
' public media, and public settings. After those it handles each checked account's user record,
' vocabulary, media, settings and training files. Each phase runs only when its checkbox is
' ticked, reads from paths given by mInstallInfoSource and writes to paths given by gInstallInfo.
' The form field mblnCancelConvertData is reset at the start and tested between phases; once it is
' set, the remaining phases are skipped and the shared end label restores the controls and reports
' the abort.
Partial Friend Class frmConvertVT3
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs the whole conversion inside the click handler on the UI thread, so progress is shown
    ''' only through mStatus and picProgress. This method tests the cancel flag only between phases
    ''' and between accounts, so a phase that has started is never interrupted from here.
    ''' </summary>
    Private Sub cmdConvertData_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdConvertData.Click

        ' The access check comes before any UI change. A refused conversion therefore leaves the
        ' form untouched: no hourglass, no switch to the converting layout, and no closing message
        ' box.
        If Not gAccess.AllowsConvertData(genuVersion.V3, True) Then Exit Sub

        MousePointerHourglass()
        ' Switches the form into its converting layout. The matching call with False at
        ' ConvertDataEnd runs both on normal completion and after a cancel, because every early
        ' exit below jumps to or falls through to that label.
        ConvertDataShowControls(True)
        ' The flag is cleared before the first check, so a cancel left over from an earlier run
        ' cannot end this run at once.
        mblnCancelConvertData = False
        cmdCancelConvertData.Text = Ty("&Abbrechen§07039§")
        ' Resets the status task display before the first phase sets its own task text.
        mStatus.SetTask("", "")
        ' Yields to the message loop once before the long work, so the layout change, hourglass
        ' and button text can be processed first.
        DoEvents(genuDoEventsReason.LongLoopGetCancel)

        Dim intCount As Integer

        Dim strDicts() As String
        Dim strVocs() As String
        Dim strMedis() As String
        Dim strPictures() As String
        Dim strWavs() As String
        Dim strColors() As String
        Dim strStyles() As String

        Dim intAccount As Integer
        Dim objUserSrc As clsUser
        Dim objUserDst As clsUser

        Dim strAccount As String
        Dim strStatus As String

        Dim aintFileListModeVF As modCommonFile.genuFileListMode
        Dim astrFileListVF() As String

        Dim strColorsDef() As String

        Dim menuType As clsFileList.menuType
        Dim intIntType As Integer
        Dim strPicturesSet() As String
        Dim strWavsSet() As String
        Dim strMedisSet() As String
        Dim strStylesSet() As String

        Dim typType As clsFileList.menuType
        Dim intType As Integer

        Dim strPathSetSrcCase As String
        Dim strPathSetDstCase As String

        ' Folder-relative names of the standard dictionary vocabulary files; the V3 vocabulary
        ' suffix is appended below. When the vocabulary paths do not differ, this list restricts
        ' the installed-vocabulary pass and is excluded from the public-vocabulary pass.
        strDicts = New String() { _
                                 "Demo\Business English", _
                                 "Demo\Englisch", _
                                 "Demo\Französisch", _
                                 "Demo\Griechisch", _
                                 "Demo\Hebräisch", _
                                 "Demo\Italienisch", _
                                 "Demo\Latein", _
                                 "Demo\Spanisch", _
                                 "Englisch\Business English", _
                                 "Englisch\Der Business-English-Kurs", _
                                 "Englisch\Der Englisch-Kurs", _
                                 "Englisch\Grundwortschatz", _
                                 "Englisch\Kurs 1 Englisch Unit 1", _
                                 "Englisch\Kurs 1 Englisch Unit 2", _
                                 "Englisch\Kurs 1 Englisch Unit 3", _
                                 "Englisch\Network", _
                                 "Englisch\Redensarten", _
                                 "Französisch\Couleurs de France", _
                                 "Französisch\Der Französisch-Kurs", _
                                 "Französisch\Grundwortschatz", _
                                 "Griechisch\Rehkopf", _
                                 "Hebräisch\Stähli", _
                                 "Italienisch\Allora, andiamo!", _
                                 "Italienisch\Der Italienisch-Kurs", _
                                 "Italienisch\Grundwortschatz", _
                                 "Latein\Compendium Vocabulorum", _
                                 "Spanisch\Der Spanisch-Kurs", _
                                 "Spanisch\El Nuevo Curso", _
                                 "Spanisch\Grundwortschatz" _
                                }

        strVocs = New String() { _
                               WithSuffix("*", gstrSUFFIX_MI(genuVersion.V3)), _
                               WithSuffix("*", gstrSUFFIX_MD(genuVersion.V3)) _
                               }

        ' The two standard color file names, one per color variant. They are excluded from the
        ' public settings pass when the color folder paths do not differ.
        strColors = New String() { _
                                 clsFile.FileName(genuVersion.V3, clsFile.menuType.Colors_Win_LKG), _
                                 clsFile.FileName(genuVersion.V3, clsFile.menuType.Colors_Win_Theo) _
                                 }

        ' Standard MIDI file names, excluded from the public Data_Mid copy when that folder's
        ' paths do not differ.
        strMedis = New String() { _
                                "Br_1191.mid", _
                                "Br_1192.mid", _
                                "Br_S2.mid", _
                                "Bth_S902.mid", _
                                "Deb_E11.mid", _
                                "Deb_Ep1.mid", _
                                "Deb_Im1.mid", _
                                "Deb_Im6.mid", _
                                "Deb_lpql.mid", _
                                "Deb_P24.mid", _
                                "Deb_P25.mid", _
                                "Deb_PLP2.mid", _
                                "Deb_PS1.mid", _
                                "Deb_PS2.mid", _
                                "Dv_Q1.mid", _
                                "Fau_Bc12.mid", _
                                "Fau_Bc4.mid", _
                                "Fau_Bc8.mid", _
                                "Fau_Dol1.mid", _
                                "Fau_N4.mid", _
                                "Fau_Pr3.mid", _
                                "Fau_Pr4.mid", _
                                "Haydn_V.mid", _
                                "Jan_Pf2.mid", _
                                "Schub_I2.mid", _
                                "Schu_NS4.mid", _
                                "Schu_S22.mid", _
                                "Skr_E811.mid", _
                                "Sk_E424.mid", _
                                "Sk_P111.mid", _
                                "Sk_P371.mid", _
                                "TL_E12.mid" _
                                }

        ' Standard picture file names, excluded from the public Data_Pic copy when that folder's
        ' paths do not differ.
        strPictures = New String() { _
                                   "Banner.jpg", _
                                   "Banner-A.jpg", _
                                   "Logo.gif", _
                                   "Title.jpg", _
                                   "Logo-A.gif", _
                                   "Title-A.jpg", _
                                   "Title-Bu.jpg", _
                                   "Title-En.jpg", _
                                   "Title-Fr.jpg", _
                                   "Title-It.jpg", _
                                   "Title-Sp.jpg" _
                                   }

        ' Standard style file names with the V3 style suffix, excluded from the public Data_Sty
        ' pass when that folder's paths do not differ.
        strStyles = New String() { _
                                 "Griechisch" & gstrSUFFIX_ST(genuVersion.V3), _
                                 "Hebräisch" & gstrSUFFIX_ST(genuVersion.V3) _
                                 }

        ' Standard sound file names, excluded from the public Data_Wav copy when that folder's
        ' paths do not differ.
        strWavs = New String() { _
                               "Gong_Chimes.wav", _
                               "Gong_Ding.wav", _
                               "Sound_Error.wav", _
                               "Sound_Exam.wav" _
                               }

        ' VT-Suffix an die Namen der Standard-Voks anhängen:
        For intCount = 0 To strDicts.Length - 1
            ' The list is edited in place, so both later uses see the suffixed names. For example,
            ' "Demo\Latein" becomes "Demo\Latein" followed by gstrSUFFIX_VT(V3), and that suffixed
            ' form is what the list filters must match.
            strDicts(intCount) = strDicts(intCount) & gstrSUFFIX_VT(genuVersion.V3)
        Next intCount

        ' StandardVoks konvertieren:
        If BlnOfChk(chkInstalledVF) Then

            mStatus.SetTask(Ty("Mitgelieferte V+dateien§07040§"), "")
            picProgress.Visible = True

            aintFileListModeVF = genuFileListMode.None
            astrFileListVF = Nothing
            ' When the paths do not differ, only the files named in strDicts are converted. When
            ' they differ, the mode stays None and the list stays Nothing, so the whole installed
            ' folder is handed to ConvertVocFolder.
            If Not mInstallInfoSource.PathsDiffer(clsFile.menuFolder.Voc) Then
                ' Ist einfache Konvertierung, kann auf Liste beschränken:
                aintFileListModeVF = genuFileListMode.RestrictToList
                astrFileListVF = strDicts
            End If

            ' Reads from the source's installed vocabulary folder but writes to the current
            ' install's common vocabulary folder. Standard vocabulary therefore lands beside the
            ' public vocabulary converted later.
            ConvertVocFolder(mInstallInfoSource.PathInstalled(clsFile.menuFolder.Voc), clsFile.menuLocation.Common, gInstallInfo.PathCommon(clsFile.menuFolder.Voc), _
                             Nothing, aintFileListModeVF, astrFileListVF)

            picProgress.Visible = False

        End If

        ' The cancel checks between phases jump straight to the shared end label, skipping every
        ' remaining phase, including all accounts.
        If mblnCancelConvertData Then GoTo ConvertDataEnd

        ' Standard-Mediadateien:
        If BlnOfChk(chkInstalledMedia) Then

            mStatus.SetTask(Ty("Mitgelieferte Media-Dateien§07041§"), "")

            ' The first media pass converts files with the MI suffix from V3 to V5 naming, and its
            ' last argument is always True.
            ConvertDataFiles(mInstallInfoSource.PathInstalled(clsFile.menuFolder.Media), gInstallInfo.PathCommon(clsFile.menuFolder.Media), _
                             gstrSUFFIX_MI(genuVersion.V3), gstrSUFFIX_MI(genuVersion.V5), _
                             "", "", genuFileListMode.None, Nothing, True)

            ' The second pass handles the MD suffix with the same folders. Its last argument comes
            ' from cboInstalledMediaAction (True only when index 0 is selected), so the user's
            ' choice affects only MD files.
            ConvertDataFiles(mInstallInfoSource.PathInstalled(clsFile.menuFolder.Media), gInstallInfo.PathCommon(clsFile.menuFolder.Media), _
                             gstrSUFFIX_MD(genuVersion.V3), gstrSUFFIX_MD(genuVersion.V5), _
                             "", "", genuFileListMode.None, Nothing, (cboInstalledMediaAction.SelectedIndex = 0))

            ' Reloads the current install's media collections only after both suffix passes have
            ' written their files.
            gInstallInfo.LoadMediaColls()

        End If

        If mblnCancelConvertData Then GoTo ConvertDataEnd

        If BlnOfChk(chkInstalledData) Then

            ' Wörterbücher konvertieren:
            mStatus.SetTask(Ty("Mitgelieferte Dateien: Wörterbücher§07042§"), "")
            ' Dictionaries go through their own copy routine from the source's installed Data_Dic
            ' folder to the current one, with status shown on mStatus's label.
            clsDicts.CopyFromV2OrV3(mInstallInfoSource.PathInstalled(clsFile.menuFolder.Data_Dic), gInstallInfo.PathInstalled(clsFile.menuFolder.Data_Dic), _
                              mStatus.mlblStatus, mStatus.StatusWithoutFile)

            ' ESR konvertieren:
            mStatus.SetTask(Ty("Mitgelieferte Dateien: Spracherkenner§07043§"), "")
            ' Speech-recognizer data is copied unchanged. NeverOverwrite keeps any file that
            ' already exists in the current Data_Hapi folder.
            FolderCopy(mInstallInfoSource.PathInstalled(clsFile.menuFolder.Data_Hapi), gInstallInfo.PathInstalled(clsFile.menuFolder.Data_Hapi), _
                               False, True, genuOverwriteMode.NeverOverwrite, mStatus.mlblStatus, mStatus.StatusWithoutFile, _
                               False, genuFileListMode.None, Nothing)

        End If

        If mblnCancelConvertData Then GoTo ConvertDataEnd

        ' Öffentliche Vokabeldateien konvertieren:
        If BlnOfChk(chkPublicVF) Then

            mStatus.SetTask(Ty("Öffentliche V+dateien§07044§"), "")

            astrFileListVF = Nothing
            ' Under the same condition as the installed pass, the standard dictionaries are
            ' excluded here. That pass handled them with RestrictToList, so together the two
            ' passes do not convert them twice.
            If Not mInstallInfoSource.PathsDiffer(clsFile.menuFolder.Voc) Then
                ' Ist einfache Konvertierung, schliesst Standard-Voks aus:
                astrFileListVF = strDicts
            End If

            picProgress.Visible = True

            ' The mode is always ExcludeList here, and only the list varies: strDicts when the
            ' paths are the same, Nothing when they differ.
            ConvertVocFolder(mInstallInfoSource.PathCommon(clsFile.menuFolder.Voc), clsFile.menuLocation.Common, gInstallInfo.PathCommon(clsFile.menuFolder.Voc), _
                                        Nothing, genuFileListMode.ExcludeList, astrFileListVF)

            picProgress.Visible = False

        End If

        If mblnCancelConvertData Then GoTo ConvertDataEnd

        ' Öffentliche Media-Dateien konvertieren:
        If BlnOfChk(chkPublicMedia) Then

            mStatus.SetTask(Ty("Öffentliche Media-Dateien§07045§"), "")

            Dim astrFileList() As String

            astrFileList = Nothing
            If Not mInstallInfoSource.PathsDiffer(clsFile.menuFolder.Media) Then
                ' Ist einfache Konvertierung, schliesst Standard-Medias aus:
                astrFileList = New String() {WithSuffix("*", gstrSUFFIX_MI(genuVersion.V3)), WithSuffix("*", gstrSUFFIX_MD(genuVersion.V3))}
            End If

            ' The fourth argument follows cboPublicMediaAction (True only at index 0), and
            ' NeverOverwrite leaves existing media in the current common folder alone.
            FolderCopy(mInstallInfoSource.PathCommon(clsFile.menuFolder.Media), gInstallInfo.PathCommon(clsFile.menuFolder.Media), _
                       True, (cboPublicMediaAction.SelectedIndex = 0), genuOverwriteMode.NeverOverwrite, mStatus.mlblStatus, mStatus.StatusWithoutFile, _
                       False, genuFileListMode.ExcludeList, astrFileList)

        End If

        If mblnCancelConvertData Then GoTo ConvertDataEnd

        ' Weitere Einstellungen konvertieren:
        If BlnOfChk(chkPublicData) Then

            mStatus.SetTask(Ty("Öffentliche Einstellungen§07046§"), "")

            ' Liste der Standardtypen, welche in Einstellungen enthalten sind:
            strColorsDef = Nothing
            ' This check is keyed on the folder that holds the V3 color files rather than on a
            ' menuFolder value, unlike the other PathsDiffer calls.
            If Not mInstallInfoSource.PathsDiffer(clsFile.Folder(genuVersion.V3, clsFile.menuType.Colors_)) Then
                strColorsDef = strColors
            End If

            ' Converts all DT-suffixed settings from V3 to V5 naming and renames the color file
            ' from its V3 name to its V5 name. When strColorsDef is set, the two standard color
            ' files are skipped.
            ConvertDataFiles(mInstallInfoSource.PathCommon(clsFile.menuFolder.Data_Cfg), gInstallInfo.PathCommon(clsFile.menuFolder.Data_Cfg), _
                             gstrSUFFIX_DT(genuVersion.V3), gstrSUFFIX_DT(genuVersion.V5), _
                             clsFile.FileName(genuVersion.V3, clsFile.menuType.Colors_), _
                             clsFile.FileName(genuVersion.V5, clsFile.menuType.Colors_), _
                             genuFileListMode.ExcludeList, strColorsDef, True)

            ' Each ConvertFile call pairs the source install's common file of one type with the
            ' current install's common file of the same type. The user argument is Nothing here;
            ' the per-account block makes the same calls with the account's user objects.
            ConvertFileDirStyles(mInstallInfoSource.File(clsFile.menuLocation.Common, clsFile.menuType.DirStyles, Nothing, False), gInstallInfo.File(clsFile.menuLocation.Common, clsFile.menuType.DirStyles, Nothing, False))
            ConvertFileLangInfos(mInstallInfoSource.File(clsFile.menuLocation.Common, clsFile.menuType.LangInfo, Nothing, False), gInstallInfo.File(clsFile.menuLocation.Common, clsFile.menuType.LangInfo, Nothing, False))
            ConvertFilePuzzleChars(mInstallInfoSource.File(clsFile.menuLocation.Common, clsFile.menuType.PuzzleChars, Nothing, False), gInstallInfo.File(clsFile.menuLocation.Common, clsFile.menuType.PuzzleChars, Nothing, False))
            ConvertFileSpellWrong(mInstallInfoSource.File(clsFile.menuLocation.Common, clsFile.menuType.SpellWrong, Nothing, False), gInstallInfo.File(clsFile.menuLocation.Common, clsFile.menuType.SpellWrong, Nothing, False))
            ConvertFileTrainDef(mInstallInfoSource.File(clsFile.menuLocation.Common, clsFile.menuType.TrainDef, Nothing, False), gInstallInfo.File(clsFile.menuLocation.Common, clsFile.menuType.TrainDef, Nothing, False))
            ConvertFileTutor(mInstallInfoSource.File(clsFile.menuLocation.Common, clsFile.menuType.Tutor, Nothing, False), gInstallInfo.File(clsFile.menuLocation.Common, clsFile.menuType.Tutor, Nothing, False))
            ConvertFilePrinter(mInstallInfoSource.File(clsFile.menuLocation.Common, clsFile.menuType.Printer, Nothing, False), gInstallInfo.File(clsFile.menuLocation.Common, clsFile.menuType.Printer, Nothing, False))
            ConvertFileStys(mInstallInfoSource.File(clsFile.menuLocation.Common, clsFile.menuType.Stys, Nothing, False), gInstallInfo.File(clsFile.menuLocation.Common, clsFile.menuType.Stys, Nothing, False))
            ConvertFileTemplate(mInstallInfoSource.File(clsFile.menuLocation.Common, clsFile.menuType.Templates, Nothing, False), gInstallInfo.File(clsFile.menuLocation.Common, clsFile.menuType.Templates, Nothing, False))

            ConvertFileSystemsLearn(mInstallInfoSource.File(clsFile.menuLocation.Common, clsFile.menuType.Systems_Learn, Nothing, False), gInstallInfo.File(clsFile.menuLocation.Common, clsFile.menuType.Systems_Learn, Nothing, False))
            ConvertFileSystemsTut(mInstallInfoSource.File(clsFile.menuLocation.Common, clsFile.menuType.Systems_Tut, Nothing, False), gInstallInfo.File(clsFile.menuLocation.Common, clsFile.menuType.Systems_Tut, Nothing, False))

            ' The two OptionsOpt variants, Theo and LKG, are separate files that share one
            ' converter, so it is called once for each.
            ConvertFileOptionsOpt(mInstallInfoSource.File(clsFile.menuLocation.Common, clsFile.menuType.OptionsOpt_Theo, Nothing, False), gInstallInfo.File(clsFile.menuLocation.Common, clsFile.menuType.OptionsOpt_Theo, Nothing, False))
            ConvertFileOptionsOpt(mInstallInfoSource.File(clsFile.menuLocation.Common, clsFile.menuType.OptionsOpt_LKG, Nothing, False), gInstallInfo.File(clsFile.menuLocation.Common, clsFile.menuType.OptionsOpt_LKG, Nothing, False))
            ConvertFileWinOpt(mInstallInfoSource.File(clsFile.menuLocation.Common, clsFile.menuType.WinOpt, Nothing, False), gInstallInfo.File(clsFile.menuLocation.Common, clsFile.menuType.WinOpt, Nothing, False))

            picProgress.Visible = True

            ' Walks the file-list types by their integer values 0 through 13 and converts the
            ' SE-suffixed files of each one. The same prefix is used on both sides, so file names
            ' keep their type prefix. Unlike the per-account loop, no type is skipped here.
            For intIntType = 0 To 13
                menuType = CType(intIntType, clsFileList.menuType)
                ConvertDataFiles(mInstallInfoSource.PathCommon(clsFile.menuFolder.Data_Set), gInstallInfo.PathCommon(clsFile.menuFolder.Data_Set), _
                                 gstrSUFFIX_SE(genuVersion.V3), gstrSUFFIX_SE(genuVersion.V5), _
                                 clsInstallInfo.FilePrefix(menuType), clsInstallInfo.FilePrefix(menuType), _
                                 genuFileListMode.None, Nothing, True)
            Next intIntType
            ' Settings from the four legacy folders fields of the source are merged into the
            ' single Data_Set folder. The source prefix is left blank, and the destination prefix
            ' comes from the type: PrC becomes PrintCard, PrL becomes PrintList, TxL becomes
            ' ImportText and TxS becomes ExportText.
            ConvertDataFiles(mInstallInfoSource.mstrPathCommonDataPrC_OLD, gInstallInfo.PathCommon(clsFile.menuFolder.Data_Set), _
                             gstrSUFFIX_SE(genuVersion.V3), gstrSUFFIX_SE(genuVersion.V5), "", clsInstallInfo.FilePrefix(clsFileList.menuType.PrintCard), _
                             genuFileListMode.None, Nothing, True)
            ConvertDataFiles(mInstallInfoSource.mstrPathCommonDataPrL_OLD, gInstallInfo.PathCommon(clsFile.menuFolder.Data_Set), _
                             gstrSUFFIX_SE(genuVersion.V3), gstrSUFFIX_SE(genuVersion.V5), "", clsInstallInfo.FilePrefix(clsFileList.menuType.PrintList), _
                             genuFileListMode.None, Nothing, True)
            ConvertDataFiles(mInstallInfoSource.mstrPathCommonDataTxL_OLD, gInstallInfo.PathCommon(clsFile.menuFolder.Data_Set), _
                             gstrSUFFIX_SE(genuVersion.V3), gstrSUFFIX_SE(genuVersion.V5), "", clsInstallInfo.FilePrefix(clsFileList.menuType.ImportText), _
                             genuFileListMode.None, Nothing, True)
            ConvertDataFiles(mInstallInfoSource.mstrPathCommonDataTxS_OLD, gInstallInfo.PathCommon(clsFile.menuFolder.Data_Set), _
                             gstrSUFFIX_SE(genuVersion.V3), gstrSUFFIX_SE(genuVersion.V5), "", clsInstallInfo.FilePrefix(clsFileList.menuType.ExportText), _
                             genuFileListMode.None, Nothing, True)

            strStylesSet = Nothing
            ' The standard Greek and Hebrew styles are excluded only when the style folder paths
            ' do not differ; otherwise strStylesSet stays Nothing.
            If Not mInstallInfoSource.PathsDiffer(clsFile.menuFolder.Data_Sty) Then
                strStylesSet = strStyles
            End If
            ConvertDataFiles(mInstallInfoSource.PathCommon(clsFile.menuFolder.Data_Sty), gInstallInfo.PathCommon(clsFile.menuFolder.Data_Sty), _
                             gstrSUFFIX_ST(genuVersion.V3), gstrSUFFIX_ST(genuVersion.V5), "", "", _
                             genuFileListMode.ExcludeList, strStylesSet, True)

            picProgress.Visible = False

            ' All three lists start as Nothing and are each set independently from their own
            ' folder's PathsDiffer result, so one folder can be filtered while another is copied
            ' whole.
            strMedisSet = Nothing
            strPicturesSet = Nothing
            strWavsSet = Nothing
            If Not mInstallInfoSource.PathsDiffer(clsFile.menuFolder.Data_Mid) Then
                strMedisSet = strMedis
            End If
            If Not mInstallInfoSource.PathsDiffer(clsFile.menuFolder.Data_Pic) Then
                ' Ist einfache Konvertierung, schliesst Standard-Medias aus:
                strPicturesSet = strPictures
            End If
            If Not mInstallInfoSource.PathsDiffer(clsFile.menuFolder.Data_Wav) Then
                strWavsSet = strWavs
            End If

            ' Standard-Media-Dateien kopieren:
            FolderCopy(mInstallInfoSource.PathCommon(clsFile.menuFolder.Data_Mid), gInstallInfo.PathCommon(clsFile.menuFolder.Data_Mid), _
                       False, True, genuOverwriteMode.NeverOverwrite, mStatus.mlblStatus, mStatus.StatusWithoutFile, _
                       False, genuFileListMode.ExcludeList, strMedisSet)

            ' Like the MIDI copy above, the picture and sound copies never overwrite existing
            ' files and skip the standard names only when their folder paths do not differ.
            FolderCopy(mInstallInfoSource.PathCommon(clsFile.menuFolder.Data_Pic), gInstallInfo.PathCommon(clsFile.menuFolder.Data_Pic), _
                       False, True, genuOverwriteMode.NeverOverwrite, mStatus.mlblStatus, mStatus.StatusWithoutFile, _
                       False, genuFileListMode.ExcludeList, strPicturesSet)

            FolderCopy(mInstallInfoSource.PathCommon(clsFile.menuFolder.Data_Wav), gInstallInfo.PathCommon(clsFile.menuFolder.Data_Wav), _
                       False, True, genuOverwriteMode.NeverOverwrite, mStatus.mlblStatus, mStatus.StatusWithoutFile, _
                       False, genuFileListMode.ExcludeList, strWavsSet)

        End If

        If mblnCancelConvertData Then GoTo ConvertDataEnd

        ' Walks every list entry by index and converts only the checked accounts. Each account
        ' runs through the same sequence of phases as the public data, with its own cancel checks.
        For intAccount = 0 To lstAccounts.Items.Count - 1

            If Not (lstAccounts.GetItemChecked(intAccount)) Then Continue For
            ' The account's display text serves both as the shortcut for both user objects and as
            ' the name shown in the status prefix.
            strAccount = ObjStr(lstAccounts.Items(intAccount), "", "")

            ' This localized prefix names the account and is put in front of every task text set
            ' during this iteration.
            strStatus = Tx(Ty("Anwender ~1:§07047§"), strAccount) & " "

            ' Initialisierung v. Quell- und Ziel-Details:
            objUserDst = New clsUser(mInstallInfoSource)
            objUserDst.Shortcut = strAccount
            objUserSrc = New clsUser(gInstallInfo)
            objUserSrc.Shortcut = strAccount

            ' Anwender-Informationen:
            ConvertUser(mInstallInfoSource.File(clsFile.menuLocation.Personal, clsFile.menuType.User, objUserDst, False), gInstallInfo.File(clsFile.menuLocation.Personal, clsFile.menuType.User, objUserSrc, False))

            ' Prüfen ob persönliche Vokabeln konvertiert werden sollen:
            If BlnOfChk(chkPrivateVF) Then

                ' Eigentliche Vokabeln konvertieren:
                Dim objUserCopyFromV1 As clsUser
                objUserCopyFromV1 = Nothing
                ' An extra user object is created only if the current install already has this
                ' account's data file. Otherwise Nothing is passed to ConvertVocFolder, and
                ' nothing is saved afterwards.
                If FileExists(clsUser.DataPathFile(gInstallInfo, strAccount)) Then
                    ' Ist V3- oder V5-Anwender:
                    objUserCopyFromV1 = New clsUser(gInstallInfo, strAccount, False, False)
                End If

                mStatus.SetTask(strStatus & Ty("V+dateien§07048§"), "")
                picProgress.Visible = True

                ' The source path joins the V3 vocabulary folder name onto the source user's main
                ' path and ensures a trailing separator. The destination path appends the V5
                ' folder name to the current user's main path.
                ConvertVocFolder(WithDirSep(PathAndPath(objUserDst.mstrPathMain, clsInstallInfo.FolderNameVoc(genuVersion.V3))), clsFile.menuLocation.Personal, _
                                 objUserSrc.mstrPathMain & clsInstallInfo.FolderNameVoc(genuVersion.V5), objUserCopyFromV1, genuFileListMode.None, Nothing)

                picProgress.Visible = False

                ' The extra user object is saved only after the whole vocabulary folder has been
                ' converted, and only if it was created above.
                If (objUserCopyFromV1 Is Nothing) = False Then objUserCopyFromV1.Save()
                objUserCopyFromV1 = Nothing

            End If

            ' Inside the account loop, cancelling leaves the loop instead of jumping. The
            ' remaining accounts are skipped and execution falls through to ConvertDataEnd.
            If mblnCancelConvertData Then Exit For

            If BlnOfChk(chkPrivateMedia) Then

                ' Eigentliche Medien konvertieren:
                mStatus.SetTask(strStatus & Ty("Media-Dateien§07049§"), "")
                ' Private media are copied from the V3 media folder to the V5 media folder with a
                ' trailing separator added. The fourth argument follows cboPrivateMediaAction at
                ' index 0, and existing files are never overwritten.
                FolderCopy(WithDirSep(PathAndPath(objUserDst.mstrPathMain, clsInstallInfo.FolderNameMedia(genuVersion.V3))), _
                           objUserSrc.mstrPathMain & clsInstallInfo.FolderNameMedia(genuVersion.V5) & DirSep(), _
                           True, (cboPrivateMediaAction.SelectedIndex = 0), genuOverwriteMode.NeverOverwrite, mStatus.mlblStatus, mStatus.StatusWithoutFile, _
                           False, genuFileListMode.None, Nothing)

            End If

            If mblnCancelConvertData Then Exit For

            ' Andere Dateien konvertieren:
            If BlnOfChk(chkPrivateData) Then

                mStatus.SetTask(strStatus & Ty("Einstellungen§07050§"), "")

                ' Unlike the public pass, no standard color files are excluded here: all of the
                ' account's DT settings are converted, and the color file is renamed from V3 to
                ' V5.
                ConvertDataFiles(objUserDst.mstrPathDataCfg, objUserSrc.mstrPathDataCfg, _
                                 gstrSUFFIX_DT(genuVersion.V3), gstrSUFFIX_DT(genuVersion.V5), _
                                 clsFile.FileName(genuVersion.V3, clsFile.menuType.Colors_), _
                                 clsFile.FileName(genuVersion.V5, clsFile.menuType.Colors_), _
                                 genuFileListMode.None, Nothing, True)

                ConvertFileDirStyles(mInstallInfoSource.File(clsFile.menuLocation.Personal, clsFile.menuType.DirStyles, objUserDst, False), gInstallInfo.File(clsFile.menuLocation.Personal, clsFile.menuType.DirStyles, objUserSrc, False))
                ConvertFileLangInfos(mInstallInfoSource.File(clsFile.menuLocation.Personal, clsFile.menuType.LangInfo, objUserDst, False), gInstallInfo.File(clsFile.menuLocation.Personal, clsFile.menuType.LangInfo, objUserSrc, False))
                ConvertFilePuzzleChars(mInstallInfoSource.File(clsFile.menuLocation.Personal, clsFile.menuType.PuzzleChars, objUserDst, False), gInstallInfo.File(clsFile.menuLocation.Personal, clsFile.menuType.PuzzleChars, objUserSrc, False))
                ConvertFileSpellWrong(mInstallInfoSource.File(clsFile.menuLocation.Personal, clsFile.menuType.SpellWrong, objUserDst, False), gInstallInfo.File(clsFile.menuLocation.Personal, clsFile.menuType.SpellWrong, objUserSrc, False))
                ConvertFileTrainDef(mInstallInfoSource.File(clsFile.menuLocation.Personal, clsFile.menuType.TrainDef, objUserDst, False), gInstallInfo.File(clsFile.menuLocation.Personal, clsFile.menuType.TrainDef, objUserSrc, False))
                ConvertFileTutor(mInstallInfoSource.File(clsFile.menuLocation.Personal, clsFile.menuType.Tutor, objUserDst, False), gInstallInfo.File(clsFile.menuLocation.Personal, clsFile.menuType.Tutor, objUserSrc, False))
                ConvertFilePrinter(mInstallInfoSource.File(clsFile.menuLocation.Personal, clsFile.menuType.Printer, objUserDst, False), gInstallInfo.File(clsFile.menuLocation.Personal, clsFile.menuType.Printer, objUserSrc, False))
                ConvertFileStys(mInstallInfoSource.File(clsFile.menuLocation.Personal, clsFile.menuType.Stys, objUserDst, False), gInstallInfo.File(clsFile.menuLocation.Personal, clsFile.menuType.Stys, objUserSrc, False))
                ConvertFileTemplate(mInstallInfoSource.File(clsFile.menuLocation.Personal, clsFile.menuType.Templates, objUserDst, False), gInstallInfo.File(clsFile.menuLocation.Personal, clsFile.menuType.Templates, objUserSrc, False))

                ConvertFileSystemsLearn(mInstallInfoSource.File(clsFile.menuLocation.Personal, clsFile.menuType.Systems_Learn, objUserDst, False), gInstallInfo.File(clsFile.menuLocation.Personal, clsFile.menuType.Systems_Learn, objUserSrc, False))
                ConvertFileSystemsTut(mInstallInfoSource.File(clsFile.menuLocation.Personal, clsFile.menuType.Systems_Tut, objUserDst, False), gInstallInfo.File(clsFile.menuLocation.Personal, clsFile.menuType.Systems_Tut, objUserSrc, False))

                ConvertFileOptionsOpt(mInstallInfoSource.File(clsFile.menuLocation.Personal, clsFile.menuType.OptionsOpt_Theo, objUserDst, False), gInstallInfo.File(clsFile.menuLocation.Personal, clsFile.menuType.OptionsOpt_Theo, objUserSrc, False))
                ConvertFileOptionsOpt(mInstallInfoSource.File(clsFile.menuLocation.Personal, clsFile.menuType.OptionsOpt_LKG, objUserDst, False), gInstallInfo.File(clsFile.menuLocation.Personal, clsFile.menuType.OptionsOpt_LKG, objUserSrc, False))
                ConvertFileWinOpt(mInstallInfoSource.File(clsFile.menuLocation.Personal, clsFile.menuType.WinOpt, objUserDst, False), gInstallInfo.File(clsFile.menuLocation.Personal, clsFile.menuType.WinOpt, objUserSrc, False))

                picProgress.Visible = True

                For intType = 0 To 13
                    typType = CType(intType, clsFileList.menuType)
                    ' The Style type is skipped because the whole style folder is converted
                    ' further down with the ST suffix. Every other type from 0 to 13 has its SE
                    ' files converted with the prefix kept.
                    If typType <> clsFileList.menuType.Style Then
                        ' Styles werden später volumfänglich kopiert.
                        ConvertDataFiles(objUserDst.mstrPathDataSet, objUserSrc.mstrPathDataSet, _
                                         gstrSUFFIX_SE(genuVersion.V3), gstrSUFFIX_SE(genuVersion.V5), _
                                         clsInstallInfo.FilePrefix(typType), clsInstallInfo.FilePrefix(typType), _
                                         genuFileListMode.None, Nothing, True)
                    End If
                Next intType
                ' The account's legacy folders under mstrPathData are merged into the account's
                ' single Data_Set folder. The destination prefix is chosen per type, as in the
                ' public pass.
                ConvertDataFiles(objUserDst.mstrPathData & clsInstallInfo.FolderNamePrc_OLD(genuVersion.V3), objUserSrc.mstrPathDataSet, _
                                 gstrSUFFIX_SE(genuVersion.V3), gstrSUFFIX_SE(genuVersion.V5), "", clsInstallInfo.FilePrefix(clsFileList.menuType.PrintCard), _
                                 genuFileListMode.None, Nothing, True)
                ConvertDataFiles(objUserDst.mstrPathData & clsInstallInfo.FolderNamePrl_OLD(genuVersion.V3), objUserSrc.mstrPathDataSet, _
                                 gstrSUFFIX_SE(genuVersion.V3), gstrSUFFIX_SE(genuVersion.V5), "", clsInstallInfo.FilePrefix(clsFileList.menuType.PrintList), _
                                 genuFileListMode.None, Nothing, True)
                ConvertDataFiles(objUserDst.mstrPathData & clsInstallInfo.FolderNameTxI_OLD(genuVersion.V3), objUserSrc.mstrPathDataSet, _
                                 gstrSUFFIX_SE(genuVersion.V3), gstrSUFFIX_SE(genuVersion.V5), "", clsInstallInfo.FilePrefix(clsFileList.menuType.ImportText), _
                                 genuFileListMode.None, Nothing, True)
                ConvertDataFiles(objUserDst.mstrPathData & clsInstallInfo.FolderNameTxE_OLD(genuVersion.V3), objUserSrc.mstrPathDataSet, _
                                 gstrSUFFIX_SE(genuVersion.V3), gstrSUFFIX_SE(genuVersion.V5), "", clsInstallInfo.FilePrefix(clsFileList.menuType.ExportText), _
                                 genuFileListMode.None, Nothing, True)
                ' Converts the whole personal style folder with no exclusion list, which covers
                ' the Style type skipped in the loop above.
                ConvertDataFiles(objUserDst.mstrPathDataSty, objUserSrc.mstrPathDataSty, _
                                 gstrSUFFIX_ST(genuVersion.V3), gstrSUFFIX_ST(genuVersion.V5), "", "", _
                                 genuFileListMode.None, Nothing, True)

                picProgress.Visible = False

                ' Ausgeblendete oder geänderte Media-Dateien etc. kopieren:
                FolderCopy(objUserDst.mstrPathDataMid, objUserSrc.mstrPathDataMid, _
                           False, True, genuOverwriteMode.NeverOverwrite, mStatus.mlblStatus, mStatus.StatusWithoutFile, _
                           False, genuFileListMode.None, Nothing)
                ' The personal MIDI, picture and sound folders are copied whole. NeverOverwrite
                ' keeps any file already present in the current user's folders.
                FolderCopy(objUserDst.mstrPathDataPic, objUserSrc.mstrPathDataPic, _
                           False, True, genuOverwriteMode.NeverOverwrite, mStatus.mlblStatus, mStatus.StatusWithoutFile, _
                           False, genuFileListMode.None, Nothing)
                FolderCopy(objUserDst.mstrPathDataWav, objUserSrc.mstrPathDataWav, _
                           False, True, genuOverwriteMode.NeverOverwrite, mStatus.mlblStatus, mStatus.StatusWithoutFile, _
                           False, genuFileListMode.None, Nothing)

            End If

            If mblnCancelConvertData Then Exit For

            ' Trainingsdaten konvertieren:
            If BlnOfChk(chkPrivateTraining) Then

                ' Both training paths end in a separator. The source lies under the V3 user's
                ' training folder and the destination under the current user's V5 training folder.
                strPathSetSrcCase = objUserDst.mstrPathMain & clsInstallInfo.FolderNameTrain(genuVersion.V3) & DirSep()
                strPathSetDstCase = objUserSrc.mstrPathMain & clsInstallInfo.FolderNameTrain(genuVersion.V5) & DirSep()

                picProgress.Visible = True

                mStatus.SetTask(strStatus & Ty("Lernergebnisse§07051§"), "")
                ' Every training suffix is converted within the same pair of folders, one suffix
                ' per call, with V3 names mapped to V5 names and no file filtering.
                ConvertDataFiles(strPathSetSrcCase, strPathSetDstCase, gstrSUFFIX_TR(genuVersion.V3), gstrSUFFIX_TR(genuVersion.V5), "", "", genuFileListMode.None, Nothing, True)

                mStatus.SetTask(strStatus & Ty("Tutorien und Trainings-Einstellungen§07052§"), "")
                ' The TO and TT suffixes are converted under one status task, and so are TU and TV
                ' below.
                ConvertDataFiles(strPathSetSrcCase, strPathSetDstCase, gstrSUFFIX_TO(genuVersion.V3), gstrSUFFIX_TO(genuVersion.V5), "", "", genuFileListMode.None, Nothing, True)
                ConvertDataFiles(strPathSetSrcCase, strPathSetDstCase, gstrSUFFIX_TT(genuVersion.V3), gstrSUFFIX_TT(genuVersion.V5), "", "", genuFileListMode.None, Nothing, True)

                mStatus.SetTask(strStatus & Ty("Gespeicherte Lektionen§07053§"), "")
                ConvertDataFiles(strPathSetSrcCase, strPathSetDstCase, gstrSUFFIX_TU(genuVersion.V3), gstrSUFFIX_TU(genuVersion.V5), "", "", genuFileListMode.None, Nothing, True)
                ConvertDataFiles(strPathSetSrcCase, strPathSetDstCase, gstrSUFFIX_TV(genuVersion.V3), gstrSUFFIX_TV(genuVersion.V5), "", "", genuFileListMode.None, Nothing, True)

                picProgress.Visible = False

            End If

            If mblnCancelConvertData Then Exit For

        Next intAccount

' Both the cancel jumps and normal completion arrive here, so the controls and mouse pointer are
' always restored before the closing message.
ConvertDataEnd:
        ConvertDataShowControls(False)
        MousePointerDefault()
        ' The message depends only on the cancel flag. A cancel that happens during the last phase
        ' still reports an abort, even though that phase had run to its end.
        If mblnCancelConvertData Then
            MsgBoxWithProgramTitle(Ty("Die Übertragung der Daten wurde abgebrochen.§08811§"), MsgBoxStyle.OkOnly)
        Else
            MsgBoxWithProgramTitle(Ty("Übertragung der Daten beendet.§07054§"), MsgBoxStyle.OkOnly)
        End If

    End Sub

End Class
