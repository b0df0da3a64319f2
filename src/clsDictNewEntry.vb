''' <summary>
''' Collects a new vocabulary entry for a vocabulary file as two tagged text parts, one per
''' language, plus an optional list of media files to attach. Callers first fill the parts through
''' the Part* methods or SetAll, register media with AddMed, and then call EnterToVoc once.
''' EnterToVoc merges the extra words given to the constructor, tidies and wraps the parts, and
''' checks for duplicates. It copies or registers each media file and replaces its "[mc-n]"
''' placeholder. It then writes the parts into a new row or into an empty last row of the file's
''' vocabulary table. The media list and the parts are shared state between these calls, and
''' EnterToVoc rewrites the parts in place.
''' </summary>
Friend Class clsDictNewEntry

    ''' <summary>
    ''' One-based list of pending media; index 0 is never filled, and only entries 1 to mintNMed
    ''' count.
    ''' </summary>
    Private mMed() As clsDictNewEntryMed
    ''' <summary>
    ''' mintNMed is the number of media in use and mintMMed the upper bound of mMed; AddMed keeps
    ''' mintNMed &lt;= mintMMed.
    ''' </summary>
    Private mintNMed, mintMMed As Integer

    ''' <summary>
    ''' The parts are built up as tagged text ([wrd], [lin], [phr], [ent]) and are rewritten in
    ''' place by EnterToVoc, so after that call they hold the stored form.
    ''' </summary>
    Friend mstrPart(2) As String
    'Teile der neuen Vokabel (Index 1 und 2 = die beiden Sprachen)

    Private mstrEmptyEntry(2) As String
    ''' <summary>
    ''' Extra words per language that EnterToVoc adds as one more word line to the matching part
    ''' unless an identical line is already there.
    ''' </summary>
    Private mstrAddWrds(2) As String
    ''' <summary>
    ''' Chapter and item are only used by EnterToVoc when both are set, to fill the category column
    ''' of the new row.
    ''' </summary>
    Private mCatChapter As clsCat
    Private mCatItem As clsCatItem
    ''' <summary>
    ''' Set only at the very end of a successful EnterToVoc; nothing in this class resets it.
    ''' </summary>
    Friend mblnEntryAddedToVF As Boolean

    ''' <summary>
    ''' Hidden so that outside code must go through the constructor that prepares the empty-entry
    ''' texts.
    ''' </summary>
    Private Sub New()
    End Sub

    ''' <summary>
    ''' The file may be Nothing, in which case the empty-entry texts are built from an empty style
    ''' instead of the file's default word styles.
    ''' </summary>
    Friend Sub New(ByVal vVF As clsVF, Optional ByVal vstrLang1AddWrds As String = "", Optional ByVal vstrLang2AddWrds As String = "", Optional ByVal vCatChapter As clsCat = Nothing, Optional ByVal vCatItem As clsCatItem = Nothing)

        If Not (vVF Is Nothing) Then
            ' These texts are what an unused row holds; EnterToVoc compares the last table row
            ' against them to decide whether it can be reused.
            mstrEmptyEntry(1) = clsVEntry.EmptyEntryText(vVF.DefSty(1, clsVF.menuDefStyContext.Wrd, True))
            mstrEmptyEntry(2) = clsVEntry.EmptyEntryText(vVF.DefSty(2, clsVF.menuDefStyContext.Wrd, True))
        Else
            mstrEmptyEntry(1) = clsVEntry.EmptyEntryText("")
            mstrEmptyEntry(2) = clsVEntry.EmptyEntryText("")
        End If
        ' The extra words pass through ReplaceBr before being stored, so EnterToVoc only ever sees
        ' the converted form.
        vstrLang1AddWrds = ReplaceBr(vstrLang1AddWrds, False)
        vstrLang2AddWrds = ReplaceBr(vstrLang2AddWrds, False)
        mstrAddWrds(1) = vstrLang1AddWrds
        mstrAddWrds(2) = vstrLang2AddWrds
        mCatChapter = vCatChapter
        mCatItem = vCatItem

    End Sub

    ''' <summary>
    ''' Only the count is reset; the array and its old items stay, and the next AddMed overwrites
    ''' them starting at index 1.
    ''' </summary>
    Friend Sub ClearMed()
        mintNMed = 0
    End Sub

    ''' <summary>
    ''' Unlike ClearMed this also drops the array, so the next AddMed grows it again from zero.
    ''' </summary>
    Friend Sub Dispose()

        mintNMed = 0
        mintMMed = 0
        mMed = Nothing

    End Sub

    Friend ReadOnly Property CountMed() As Integer
        Get
            Return mintNMed
        End Get
    End Property

    ''' <summary>
    ''' Grows the array by half when full: the first call sets capacity to CInt(1.5)=2, the third
    ''' sets CInt(4.5)=4 because CInt rounds halves to even, so the bound stays at least the count.
    ''' </summary>
    Friend Sub AddMed(ByVal vNewMed As clsDictNewEntryMed)

        With Me
            .mintNMed += 1
            If .mintNMed > .mintMMed Then
                .mintMMed = CInt(.mintNMed * 1.5)
                ReDim Preserve .mMed(.mintMMed)
            End If
            .mMed(.mintNMed) = vNewMed
        End With

    End Sub

    ''' <summary>
    ''' Order matters: language mapping, extra words, empty-word cleanup, [ent] wrapping, twin
    ''' check, row choice, media handling, then the row is written; every Exit Sub before the media
    ''' step leaves the table untouched.
    ''' </summary>
    Friend Sub EnterToVoc(ByVal vActDest As clsAct, ByVal vDictOpt As clsDictOpt, ByVal vUser As clsUser, Optional ByVal vstrEnterPOS As String = "", Optional ByVal vstrSubjAreas As String = "")
        'Übernimmt den Inhalt des Arrays mstrPart als neue Vokabel ins V+-Vokabelheft.
        'Die Methode liefert keine Rückgabewerte, kann aber das ganze Entstehen der Vokabel
        'abbrechen, wenn eine der Medien-Kopien fehlschlägt (siehe unten: blnCancel = True).
        Dim blnCancel As Boolean
        Dim blnInsertEmptyFirstWrd, blnLeaveOutNoTwins As Boolean
        Dim blnIsTwin As Boolean
        Dim blnLang1IsLang1 As Boolean
        Dim blnReloadMediaCollsUser As Boolean = False

        Dim lngNow As Date
        Dim lngID As Integer
        Dim intp, intN As Integer
        Dim strMedPath, strMedFile As String
        Dim strVocSource As String = ""
        Dim strdestMedFile As String = ""
        Dim bytTry As Integer
        Dim intSfMed As Short

        strMedFile = ""
        strMedPath = ""
        strdestMedFile = ""
        blnCancel = False
        blnIsTwin = False
        Dim rowVoc As DataRow = Nothing

        Dim VF As clsVF
        Dim StysCommon As clsStys

        VF = vActDest.mVF

        ' True means the dictionary's languages are in the opposite order to the file's, so part 1
        ' goes into the file's second language and part 2 into the first.
        If vDictOpt.mChoiceLang(1) Is Nothing Or vDictOpt.mChoiceLang(2) Is Nothing Then
            blnLang1IsLang1 = False
        ElseIf VF.Lang(1).HasValidISOLang And VF.Lang(2).HasValidISOLang And vDictOpt.mChoiceLang(1).HasValidISOLang And vDictOpt.mChoiceLang(2).HasValidISOLang Then
            ' Matching on either side is enough to count as the same order; e.g. file "en/de"
            ' against choice "en/fr" gives False because language 1 matches.
            blnLang1IsLang1 = Not (VF.Lang(2).ISOLang.IsEqual(vDictOpt.mChoiceLang(2).ISOLang, True) Or VF.Lang(1).ISOLang.IsEqual(vDictOpt.mChoiceLang(1).ISOLang, True))
        Else
            ' Without valid ISO codes the language captions are compared ignoring case, with the
            ' same either-side rule.
            blnLang1IsLang1 = Not (LCase(VF.Lang(2).Caption) = LCase(vDictOpt.mChoiceLang(2).Caption) Or _
            LCase(VF.Lang(1).Caption) = LCase(vDictOpt.mChoiceLang(1).Caption))
        End If

        ' Nothing is entered into a file whose two language names are both empty.
        If String.IsNullOrEmpty(VF.Lang(1).Caption) And String.IsNullOrEmpty(VF.Lang(2).Caption) Then
            'Wenn in beiden Sprachen der Sprachname leer ist, ist das als Zeichen zu verstehen, dass noch keinen Sprachen festgelegt sind.

            Exit Sub
        End If

        ' The part-of-speech table is created with its default entries only when a part of speech
        ' is passed and the table is missing; the value itself is written near the end.
        Dim strPOSTVName As String = Ty("Wortart§09660§")
        If Not String.IsNullOrEmpty(vstrEnterPOS) Then

            If Not VF.TableExists(strPOSTVName) Then

                VF.NewTable(strPOSTVName, genuFT.SelAttr, clsVF.menuCatVis.MayShow, clsVF.menuCatVis.Show, True, vActDest.mOpt)
                VF.NewTableEntries(strPOSTVName, Ty("Substantive=s|Verben=v|Adjektive und Adverbien=ad|Sonstiges=al|Phrasen=phr§09661§"))

            End If

        End If

        StysCommon = vActDest.mVF.StysCommon
        intp = 1
        ' Runs once per part; GoTo CatEnter skips to the loop increment when there is nothing to
        ' add or the word already exists.
        Do While intp <= 2

            If String.IsNullOrEmpty(mstrAddWrds(intp)) Then GoTo CatEnter

            Dim vIVLang, StyIDWrd As Integer, strWrdTag As String
            strWrdTag = ""
            ' Picks the file language whose default word style applies: with swapped languages
            ' part 1 uses language 2 (3 - 1) and part 2 uses language 1.
            vIVLang = IIfInt(blnLang1IsLang1, 3 - intp, intp)
            If Not (StysCommon Is Nothing) Then
                ' The style tag is prefixed to the extra word so that the comparison and the
                ' stored line both carry the default word style; with no valid style the tag stays
                ' empty.
                StyIDWrd = StysCommon.ValidStyMainInd(vActDest.mVF.mintDefStyWrd(vIVLang))
                If StyIDWrd <> 0 Then strWrdTag = StysCommon.mSty(StyIDWrd).Tag
            End If

            'klassische Behandlung als Wort:
            Dim vVEntry As New clsVEntry(intp, mstrPart(intp), False, False, False, False, Nothing, -1,
                                           False, "")

            Dim strAddWrd As String = strWrdTag & mstrAddWrds(intp)

            'Prüfen, ob strAddWrds schon als Wort vorhanden ist:
            Dim blnExists As Boolean = False
            Dim vVLin As clsVLin
            ' Only lines of the Normal type are compared, and the match must be exact, including
            ' the style tag.
            For j As Integer = 0 To vVEntry.mintNWrd - 1
                vVLin = vVEntry.mVLin(j)
                If vVLin.meintType = clsVLin.menuType.Normal Then
                    If vVLin.mstrText = strAddWrd Then
                        blnExists = True
                        Exit For
                    End If
                End If
            Next
            If blnExists Then
                'Eintrag als Wort existiert schon, deshalb nichts hinzufügen
                GoTo CatEnter
            End If

            ' The new line is appended at the end; its separator is "; " unless it has no previous
            ' line, so the first word of an empty part gets no separator.
            vVEntry.InsertEmptyLin(False, vVEntry.mintNWrd, clsVLin.menuType.Normal)

            With vVEntry.mVLin(vVEntry.mintNWrd - 1)
                .meintType = clsVLin.menuType.Normal
                .mstrSepText = IIfStr(.PreviousVLin Is Nothing, "", "; ")
                .mstrText = strAddWrd
            End With
            'Maxima der PreviousVLin und NextVLin werden von selbst gesetzt

            mstrPart(intp) = vVEntry.ToStringV(True)

CatEnter:
            intp += 1
        Loop

        ' Drops a word block that holds only an empty line, which is exactly what PartAddLin(2,
        ' "", "") followed by PartFinishWrd(2) produces.
        mstrPart(2) = SReplace(mstrPart(2), vbCrLf & " [wrd]" & vbCrLf & "  [lin][/lin]" & vbCrLf & " [/wrd]", "", True)

        blnInsertEmptyFirstWrd = False
        ' The flag is set to False just above, so the ElseIf below is the branch that decides.
        If blnInsertEmptyFirstWrd Then

            If InStr(mstrPart(2), "[wrd]", CompareMethod.Binary) > 0 Then Exit Sub
            intN = InStr(mstrPart(1), vbCrLf & " [wrd]", CompareMethod.Binary)
            If intN = 0 Then Exit Sub

        ElseIf InStr(mstrPart(2), "[wrd]", CompareMethod.Binary) = 0 Then
            'Kein Wrd im 2. Teil: ersten Wrd aus dem 1. Teil entfernen
            intN = InStr(mstrPart(1), vbCrLf & " [wrd]", CompareMethod.Binary)
            ' When part 2 has no word block, the first word block of part 1 is cut out from its
            ' leading line break to the end of its closing " [/wrd]"; intp is reused here as the
            ' end position.
            If intN > 0 Then
                intp = InStr(intN, mstrPart(1), vbCrLf & " [/wrd]", CompareMethod.Binary)
                If intp > 0 Then
                    ' A start without a matching end is reported through SyntaxError and part 1
                    ' stays as it was.
                    mstrPart(1) = StrWithoutMid(mstrPart(1), intN, intp + Len(vbCrLf & " [/wrd]") - 1)
                Else
                    SyntaxError()
                End If
            End If
        End If


        ' Both parts must still have text after the cleanup, otherwise no entry is made.
        If String.IsNullOrEmpty(mstrPart(1)) Or String.IsNullOrEmpty(mstrPart(2)) Then Exit Sub
        ' Each part is wrapped in [ent] only once, so parts that already carry it, such as those
        ' from SetAll, are not wrapped twice.
        If InStr(mstrPart(1), "[ent]", CompareMethod.Binary) = 0 Then
            mstrPart(1) = vbCrLf & "[ent]" & mstrPart(1) & vbCrLf & "[/ent]"
        End If
        If InStr(mstrPart(2), "[ent]", CompareMethod.Binary) = 0 Then
            mstrPart(2) = vbCrLf & "[ent]" & mstrPart(2) & vbCrLf & "[/ent]"
        End If

        If vDictOpt.mblnNoTwins Then

            'Option "no twins allowed" was selected in dialogue "Word options":
            'Prüfen, ob Vokabel schon vorhanden ist:

            For intN = VF.mdtabVoc.Rows.Count - 1 To 0 Step -1
                ' Rows are scanned from the last one back; a match on either language alone counts
                ' as a twin, and the parts are compared in the same swapped order that is used
                ' when writing.
                rowVoc = VF.mdtabVoc.Rows(intN)
                If blnLang1IsLang1 Then
                    If VF(rowVoc) = mstrPart(2) Or
                      VF.VEntry2(rowVoc) = mstrPart(1) Then
                        blnIsTwin = True
                    End If
                Else
                    If VF(rowVoc) = mstrPart(1) Or
                      VF.VEntry2(rowVoc) = mstrPart(2) Then
                        blnIsTwin = True
                    End If
                End If

                ' The first twin found is shown to the user and the search stops; the later Exit
                ' Sub then leaves the file unchanged.
                If blnIsTwin Then
                    'Eintrag schon vorhanden

                    frmDict.ShowEnteredVocID(ObjInt(rowVoc("Nr"), 0, 0), False)
                    Exit For
                End If
            Next

        End If
        If blnIsTwin Then Exit Sub

        ' The access check runs after the twin check, so a twin is shown even where no new entry
        ' would be allowed.
        If Not gAccess.AllowsNewEntry(VF.mdtabVoc, True) Then Exit Sub

        Dim blnAddRow As Boolean = True

        If VF.mdtabVoc.Rows.Count > 0 Then
            rowVoc = VF.mdtabVoc.Rows(VF.mdtabVoc.Rows.Count - 1)

            ' A last row counts as empty when each side is either the style-based empty text or a
            ' bare [ent] pair; then that row is filled instead of adding one.
            If (VF(rowVoc) = mstrEmptyEntry(1) Or VF(rowVoc) = vbCrLf & "[ent]" & vbCrLf & "[/ent]") AndAlso
               (VF.VEntry2(rowVoc) = mstrEmptyEntry(2) Or VF.VEntry2(rowVoc) = vbCrLf & "[ent]" & vbCrLf & "[/ent]") Then
                'Existing empty line at the end
                'In this case, the new entry is entered in the already existing line:
                blnAddRow = False
            End If
        End If

        If blnAddRow Then
            ' The maximum ID is recalculated first so the new row gets max+1; a reused row keeps
            ' its own Nr, which the media file names below are built from.
            VF.CalcVocIDMax()
            rowVoc = VF.mdtabVoc.NewRow
            rowVoc("Nr") = VF.mintVocIDMax + 1
        End If


        blnReloadMediaCollsUser = False
        ' blnLeaveOutNoTwins is used here to remember that the user already chose to drop a failed
        ' media reference, so later failures that are not "not found" are not asked again.
        If mintNMed > 0 Then
            'Dies bedeutet, dass Media-Dateien zu diesem Eintrag vorhanden sind,
            'deshalb jetzt die Pfade ermitteln:
            blnLeaveOutNoTwins = False
            Dim intI As Integer
            For intI = 1 To mintNMed
                With mMed(intI)

                    ' Media without a source key are skipped and their placeholder stays in place
                    ' until the cleanup at Cancel.
                    If mMed(intI) Is Nothing OrElse String.IsNullOrEmpty(.mstrSourceKey) Then

                        UnexpectedCase("")

                    Else

                        bytTry = 0
                        Dim vDestSource As clsMediaTypeSource
                        ' The destination is looked up per language and media type of this file,
                        ' and may be Nothing when no default for new files is set.
                        vDestSource = VF.mMediaSources(.mintLang)(.meintMedType).DestForNewFiles
                        Dim vSourceSource As clsMediaTypeSource = Nothing
                        Dim vSourceFile As String = ""

                        If Not (.mSources Is Nothing) And Not (.mstrSourceKey = Nothing) Then

                            vSourceSource = .mSources.GetSource(.mstrSourceKey)

                            ' Only folder sources yield a local file path; for other sources
                            ' vSourceFile stays empty.
                            If vSourceSource IsNot Nothing AndAlso vSourceSource.meintSourceType = clsMediaTypeSource.menuType.Folder Then
                                vSourceFile = .mSources.GetFile(.mstrSourceKey, vUser.TempPath, clsMediaTypeSources.menuAudioFormat.LeaveUnchanged, Nothing, clsMediaTypeSources.menuAllowSources.All)
                            End If

                        End If

                        strVocSource = ""

                        ' bytTry codes used below: 0 success, -2 source not found, -3 no
                        ' destination, -4 collection write failed; other negative values come from
                        ' SecureFileCopy.
                        If .mstrSourceKey = Nothing Then
                            UnexpectedCase("")

                        ElseIf vSourceSource Is Nothing Then
                            'Source could not be found:
                            bytTry = -2
                            strMedFile = .mstrSourceKey
                            strVocSource = strMedFile

                        ElseIf vDestSource Is Nothing Then
                            'The file is set for copying but neither
                            '1. a media folder OR 2. a media collection
                            'has been selected as the destination/target.
                            bytTry = -3
                            strVocSource = .mstrSourceKey

                        ElseIf vSourceSource.meintSourceType = clsMediaTypeSource.menuType.MediaColl Then
                            'The current vocabulary entry refers to a media file that is stored within a media collection.
                            bytTry = 0  'No error. Regularly

                            'Only the source key is entered:
                            strVocSource = .mstrSourceKey

                        ElseIf vDestSource.meintSourceType = clsMediaTypeSource.menuType.Folder Then

                            ' A kept key name is placed directly in the destination folder and is
                            ' only copied when no file of that name exists yet, so an existing
                            ' file is reused rather than overwritten.
                            If .mblnIsLKGName Then

                                strMedFile = .mstrSourceKey
                                strMedPath = vDestSource.mstrSource
                                strdestMedFile = PathAndFile(strMedPath, strMedFile)

                                'Für den Fall, dass der Pfad noch nicht vorhanden ist:
                                CreateDirTree(strdestMedFile, True)

                                ' When source and destination are the same path nothing is copied.
                                If vSourceFile = strdestMedFile Then
                                    bytTry = 0
                                ElseIf Not FileExists(strdestMedFile) Then
                                    bytTry = SecureFileCopy(vSourceFile, strdestMedFile)
                                    .mstrDestPathFile = strdestMedFile
                                End If

                                strVocSource = strMedFile

                            Else
                                ' Builds a name from the zero-padded row number, the media
                                ' character and the suffix, e.g. Nr 42 gives "000042" &
                                ' ChrW(.mbytChar) & "*." & suffix, with a wildcard that
                                ' NextMedFileName replaces.
                                strMedFile = Right$("000000" & DataStr(ObjInt(rowVoc("Nr"), 0, 0)), 6) &
                                     ChrW(.mbytChar) & "*." & .mstrSuffix

                                ' The first four digits ("0000" for Nr 42) name a subfolder, so
                                ' files are spread over folders by row number.
                                Dim strShort As String = Left$(strMedFile, 4)
                                strMedPath = PathAndFile(vDestSource.mstrSource, strShort)

                                strMedFile = NextMedFileName(strMedPath, strMedFile) 'redefine strMedFile

                                strdestMedFile = PathAndFile(strMedPath, strMedFile)

                                'Für den Fall, dass der Pfad noch nicht vorhanden ist:
                                CreateDirTree(strdestMedFile, True)

                                If vSourceFile = strdestMedFile Then
                                    bytTry = 0
                                Else
                                    bytTry = SecureFileCopy(vSourceFile, strdestMedFile)
                                    ' The destination path is remembered so that a later failed
                                    ' media file can delete this copy again.
                                    .mstrDestPathFile = strdestMedFile
                                End If

                                ' The entry stores the path relative to the media folder,
                                ' subfolder plus file name.
                                strVocSource = strShort & DirSep() & strMedFile

                            End If

                        ElseIf vDestSource.meintSourceType = clsMediaTypeSource.menuType.MediaColl Then

                            'Administrate affected collection:
                            Dim strMediaColl As String
                            strMediaColl = vDestSource.mstrSource
                            ' The collection is closed in the shared manager before a separate
                            ' instance writes to it below.
                            gMediaCollManager.Close(strMediaColl)

                            Dim strSourceKey As String
                            strSourceKey = .mstrSourceKey

                            ' The automatic text replaces the key only when the key contains
                            ' digits.
                            If String.IsNullOrEmpty(.mstrAutoText) = False AndAlso StrContainsDigits(strSourceKey) Then
                                'An automatic key has been assigned; the key is replaced by .mstrAutoText

                                strSourceKey = .mstrAutoText

                                Dim vVoc1Main As clsISOLang
                                vVoc1Main = VF.UseMediaColls(.meintMedType, .mintLang)
                                strVocSource = strSourceKey
                                ' For media tied to a single line whose collection language equals
                                ' this file language, the reference is left empty.
                                If .mblnBelongsToVLin And (vVoc1Main IsNot Nothing AndAlso vVoc1Main.IsEqual(VF.Lang(.mintLang).ISOLang, True)) Then
                                    strVocSource = vbNullString 'Don't identify the record since it refers to the source language
                                End If

                            Else
                                strVocSource = strSourceKey
                            End If

                            Dim strCollFile As String = NoSuffix(strMediaColl, gstrSUFFIX_MI(genuVersion.V5), False)

                            ' A collection not yet known to the install info triggers a reload of
                            ' the collection lists after the loop.
                            If gInstallInfo.MediaColl(FileOf(strCollFile)) Is Nothing Then
                                'This media collection is not yet recognized as an installed media collection

                                blnReloadMediaCollsUser = True

                            End If

                            'Writing the file to the mediacoll:
                            Dim oMediaColl As New clsMediaColl(gAccess.NewVFAuthorType, genuVersion.V5, strCollFile, False)
                            Dim mergeRef As clsMediaCollKeyRef

                            ' A Nothing result is the only failure signal from AddMed and maps to
                            ' -4.
                            mergeRef = oMediaColl.AddMed(vSourceFile, .meintMedType, .mstrAutoText, True, False, False)

                            If mergeRef Is Nothing Then
                                bytTry = -4
                            End If

                            oMediaColl.Close()
                            oMediaColl.Dispose()


                        End If

                        ' "Not found" offers three answers: Yes removes the reference, No keeps
                        ' the key as reference, Cancel aborts the whole entry.
                        If bytTry = -2 Then
                            Dim s As String = Tx(Ty("Die Media-Datei '~1' wurde nicht gefunden.§09499§"),
                                                 .mstrSourceKey)
                            s &= Ty("Soll der Media-Verweis im neuen V+eintrag entfernt werden?§09500§")
                            Select Case MsgBoxNormal(s, vbYesNoCancel, Ty("Media-Datei kopieren§09501§"))
                                Case vbYes
                                    strVocSource = vbNullString
                                    blnLeaveOutNoTwins = True
                                Case vbNo

                                Case vbCancel
                                    blnCancel = True
                                    GoTo Cancel
                                Case Else

                            End Select

                        ElseIf bytTry < 0 And Not blnLeaveOutNoTwins Then
                            ' Builds the error text for the failure code; strMedFile is reused to
                            ' hold the message.
                            If bytTry = -3 Then
                                'Destination source is not defined
                                Dim s As String = Tx(Ty("Die Media-Datei '~1' konnte nicht übertragen werden, da kein Zielordner bzw. keine Ziel-Media-Sammlung festgelegt ist.§09502§"), .mstrSourceKey) & vbCrLf & vbCrLf & Tx(Ty("Bitte rufen Sie für die Ziel-V+datei '~1 - ~2' das Menü 'Bearbeiten / Einstellungen', Registerkarte 'Media-Pfade' auf, wählen Sie einen Media-Ordner bzw. eine Media-Sammlung für den Media-Typ '~3' und klicken Sie auf die Schaltfläche 'Standard für neue Dateien'!§09503§"), vActDest.mstrFolder, vActDest(False), gMedType(.meintMedType).Name)
                                strMedFile = s
                            ElseIf bytTry = -4 Then
                                Dim s As String = Tx(Ty("Fehler{{error}} beim Versuch, die Media-Datei '~1' in die Media-Sammlung '~2' zu kopieren.§09504§"), .mstrSourceKey, vDestSource.mstrSource)

                                strMedFile = s
                            Else
                                Dim s As String = Tx(Ty("Die Media-Datei '~1' konnte nicht nach '~2' kopiert werden. Mögliche Ursachen:§04354§"), vSourceFile, strdestMedFile) & vbCrLf &
                                          "- " & Ty("Die Media-Pfade der Wörterbuchdatei (Quelldatei) sind falsch eingestellt;§04355§") & vbCrLf &
                                          "- " & Ty("Die Media-Pfade der V+datei (Zieldatei) sind auf ein ungültiges Verzeichnis eingestellt;§04357§")
                                strMedFile = s
                            End If

                            strMedFile = strMedFile & vbCrLf & vbCrLf &
                                  Ty("Möchten Sie den V+eintrag auch ohne Media-Verweis übernehmen?§04358§") & vbCrLf & vbCrLf &
                                  Ty("Hinweis: Deaktivieren Sie ggf. die Option 'Media-Dateien kopieren', um nur die Verweise auf Media-Dateien zu übernehmen (nicht die Dateien selbst)!§04359§")
                            ' OkCancel (1) Or AbortRetryIgnore (2) gives 3, the value of
                            ' YesNoCancel, so the answers are Yes, No or Cancel with the second
                            ' button as default.
                            Select Case MsgBoxNormal(strMedFile, MsgBoxStyle.OkCancel Or MsgBoxStyle.AbortRetryIgnore Or MsgBoxStyle.DefaultButton2, Ty("Media-Datei kopieren§04360§"))
                                Case vbYes
                                    ' Yes keeps the entry but drops this reference; later failures
                                    ' other than "not found" then skip this dialog.
                                    blnLeaveOutNoTwins = True
                                    strVocSource = vbNullString

                                ' No cancels the entry and deletes files already copied for
                                ' earlier media in this loop; files kept under their key name are
                                ' not deleted.
                                Case vbNo
                                    blnCancel = True
                                    If intI > 1 Then
                                        For j As Integer = 1 To intI - 1

                                            With mMed(j)
                                                If mMed(j) Is Nothing Then
                                                    UnexpectedCase("")
                                                ElseIf Not .mblnIsLKGName Then
                                                    modCommonFile.SecureKill(.mstrDestPathFile)
                                                End If

                                            End With

                                        Next
                                    End If
                                    GoTo Cancel
                                ' Cancel aborts without deleting copied files.
                                Case vbCancel
                                    blnCancel = True
                                    GoTo Cancel

                                Case Else
                                    UnexpectedCase("")

                            End Select

                        End If

                        Dim strCopyRep As String
                        ' Replaces the placeholder "[mc-n]" for this media number in the part
                        ' given by the media's language; an empty strVocSource leaves an empty
                        ' media tag that the cleanup removes.
                        strCopyRep = "[mc-" & DataStr(intI) & "]"
                        mstrPart(.mintLang) = SReplace(mstrPart(.mintLang), strCopyRep, strVocSource, False)

                    End If

                End With
            Next
' Reached both after the loop and on cancel; strips media tag pairs and "[med][/med]" left empty
' so no empty reference is stored.
Cancel:
            'Verbliebene Media-Verweise entfernen:

            For intp = 1 To 2

                For intSfMed = 0 To 4
                    mstrPart(intp) = SReplace(mstrPart(intp), gstrSfMed(intSfMed) & gstrSfMedE(intSfMed), "", False)
                Next
                mstrPart(intp) = SReplace(mstrPart(intp), "[med][/med]", "", False)

            Next

        End If

        ' The reload runs even when the entry was cancelled, since the collection may already have
        ' been changed.
        If blnReloadMediaCollsUser Then
            gInstallInfo.LoadMediaColls()
            gInstallInfo.LoadMediaCollsUser(vUser)
        End If

        ' On cancel the parts stay rewritten but no row is written or added.
        If blnCancel Then Exit Sub

        lngNow = Now
        ' Writes the parts in the file's language order: with swapped languages part 2 goes first.
        VF.VEntrySetBoth(rowVoc, mstrPart(IIfInt(blnLang1IsLang1, 2, 1)), mstrPart(IIfInt(blnLang1IsLang1, 1, 2)))

        lngID = ObjInt(rowVoc("Nr"), 0, 0)

        If Not (vActDest.mFilterSorts Is Nothing) Then

            ' The filter/sort item for this ID is created if needed, sorted by its ID and marked
            ' as passing the filter so the entry is visible.
            With vActDest.mFilterSorts.ItemOfVocID(lngID, True)
                .Sort = lngID
                .Filter = True
            End With

        End If

        ' Both dates are set from one captured time so creation and change stamps agree.
        rowVoc("DateCreated") = IIfDtm(True, lngNow.Date, lngNow)
        rowVoc("DateChanged") = IIfDtm(True, lngNow.Date, lngNow)

        If VF.mblnEnterAuthor Then
            VF.AuthorAdd(rowVoc, vUser.Shortcut)
        End If

        frmDict.ShowEnteredVocID(lngID, True)

        If Not (mCatChapter Is Nothing) And Not (mCatItem Is Nothing) Then

            If VF.TableExists(mCatChapter.mstrTableName) Then

                ' Reference tables store the item ID, attribute tables the item's alias; other
                ' table types are not written.
                Select Case mCatChapter.meintTableType
                    Case genuFT.SelRef
                        rowVoc(mCatChapter.mstrVocColumnName) = mCatItem.mintID
                    Case genuFT.SelAttr
                        rowVoc(mCatChapter.mstrVocColumnName) = CType(mCatItem, clsCatItemAttr).mstrAlias
                    Case Else : UnexpectedCase("")
                End Select
            End If

        End If

        VF.IndexDateTimeSet()

        vActDest.mOpt.mintEditLastVocId = lngID

        ' The part-of-speech value is only written when the column exists and is an attribute
        ' column.
        If Not String.IsNullOrEmpty(vstrEnterPOS) AndAlso VF.VocColumnExists(strPOSTVName) AndAlso VF.GetFieldType(strPOSTVName) = genuFT.SelAttr Then
            rowVoc(strPOSTVName) = vstrEnterPOS
        End If

        ' Only a new row is added and counted; a reused last row is already in the table.
        If blnAddRow Then
            VF.mdtabVoc.Rows.Add(rowVoc)
            VF.mintNVoc += 1
            VF.mintVocIDMax = MaxInt(VF.mintVocIDMax, lngID)
        End If

        mblnEntryAddedToVF = True
        ' Counts dictionary entries per user; the helper is used so the counter cannot overflow.
        IncrWithoutOverflow(vUser.mintDictEnter)

    End Sub

    ''' <summary>
    ''' Only empties the text; the media list is untouched.
    ''' </summary>
    Friend Sub PartClear(ByVal vintIPart As Integer)

        Me.mstrPart(vintIPart) = vbNullString

    End Sub

    ''' <summary>
    ''' A non-empty separator is placed as "[sep]...[/sep]" in front of the line text, then the
    ''' three-argument overload builds the line.
    ''' </summary>
    Friend Sub PartAddLin(ByVal vintIPart As Integer, ByVal vstrSep As String, ByVal vstrLin As String, ByVal vstrAdd As String)

        If String.IsNullOrEmpty(vstrSep) Then
            PartAddLin(vintIPart, vstrLin, vstrAdd)
        Else
            PartAddLin(vintIPart, "[sep]" & vstrSep & "[/sep]" & vstrLin, vstrAdd)
        End If

    End Sub

    ''' <summary>
    ''' E.g. PartAddLin(1, "house", "") appends vbCrLf &amp; "  [lin]house[/lin]"; a non-empty
    ''' vstrAdd is inserted as "[add]...[/add]" before the closing tag.
    ''' </summary>
    Friend Sub PartAddLin(ByVal vintIPart As Integer, ByVal vstrLin As String, ByVal vstrAdd As String)

        'Zeichenkette an Teil anhängen:
        mstrPart(vintIPart) &= vbCrLf & "  [lin]" & vstrLin

        If vstrAdd <> vbNullString Then mstrPart(vintIPart) &= "[add]" & vstrAdd & "[/add]"

        mstrPart(vintIPart) &= "[/lin]"

    End Sub

    ''' <summary>
    ''' Appends raw text with no tags or line break.
    ''' </summary>
    Friend Sub PartAppendText(ByVal vintIPart As Integer, ByVal vstrText As String)

        'Zeichenkette an Teil anhängen:
        mstrPart(vintIPart) &= vstrText

    End Sub

    ''' <summary>
    ''' Wraps everything collected so far in one word block; an empty part stays empty so no empty
    ''' block is made.
    ''' </summary>
    Friend Sub PartFinishWrd(ByVal vintIPart As Integer)

        If mstrPart(vintIPart) = vbNullString Then Exit Sub
        mstrPart(vintIPart) = vbCrLf & " [wrd]" & mstrPart(vintIPart) & vbCrLf & " [/wrd]"

    End Sub

    ''' <summary>
    ''' Same as PartFinishWrd but with a phrase block.
    ''' </summary>
    Friend Sub PartFinishPhr(ByVal vintIPart As Integer)

        If mstrPart(vintIPart) = vbNullString Then Exit Sub
        mstrPart(vintIPart) = vbCrLf & " [phr]" & mstrPart(vintIPart) & vbCrLf & " [/phr]"

    End Sub

    ''' <summary>
    ''' Unlike PartFinishWrd this puts a ready word block in front of the existing part instead of
    ''' wrapping it.
    ''' </summary>
    Friend Sub PartAddWrd(ByVal vintIPart As Integer, ByVal vstrWrdLins As String)
        'vIPart= Teilnummer
        'vstrWrd= Wrd-Zeichenfolge (0 bis x vstrLins)

        'vstrWrdLins vorn anhängen:
        If vstrWrdLins <> vbNullString Then mstrPart(vintIPart) = vbCrLf & " [wrd]" & vstrWrdLins & vbCrLf & " [/wrd]" & mstrPart(vintIPart)

    End Sub

    ''' <summary>
    ''' Phrase blocks go after the existing content, while word blocks from PartAddWrd go before it.
    ''' </summary>
    Friend Sub PartAddPhr(ByVal vintIPart As Integer, ByVal vstrPhrLins As String)
        'vIPart= Teilnummer
        'vstrPhr= Phr-Zeichenfolge (0 bis x vstrLins)

        'vstrPhr hinten anhängen:
        If vstrPhrLins <> vbNullString Then
            mstrPart(vintIPart) &= vbCrLf & " [phr]" & vstrPhrLins & vbCrLf & " [/phr]"
        End If

    End Sub

    ''' <summary>
    ''' Replaces both parts with the builder's serialized entries and empties the media list, so
    ''' media must be added after this call.
    ''' </summary>
    Friend Sub SetAll(ByVal vEntryBuilder As clsEntryBuilder)
        'Übernehmen des Probeeintrages in die neue Vokabel

        ClearMed()
        With vEntryBuilder
            mstrPart(1) = .mVEntry(1).ToStringV(True)
            mstrPart(2) = .mVEntry(2).ToStringV(True)
        End With


    End Sub

End Class
