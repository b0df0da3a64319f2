' Keeps the dictionary window in step with the files it shows: abbreviation text in rtfAbbrev,
' cached search indexes per dictionary file, and the checklist of dictionaries and vocabulary
' files for the chosen folder. ResetForm clears the result views and builds Chr(0)-delimited name
' lists from installed dictionary files, eDicts and vocabulary files. It then fills lstDict with a
' saved or fixed order first and the remaining names sorted after. IndexPathFile reuses entries in
' mDictIndex or builds a new index; for VF data it first opens the file with VFTempOpen, because
' IndexPathFileCallIndexCreate reads mVFTemp rather than the path. mVFTemp may be borrowed from
' mCall_Act, so VFTempDispose disposes it only when it is not that shared object.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic

Partial Friend Class frmDict
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Loads an abbreviation list from the installed dictionary data folder into rtfAbbrev.
    ''' mstrCurAbbrevFile is shared with ShowAbbrevVoc and cleared by ResetForm, so asking for the
    ''' name already shown does nothing, and an empty name just empties the box.
    ''' </summary>
    Private Sub ShowAbbrevDict(ByVal vstrAbbrevFile As String)

        Try
            ' The remembered name is updated before loading, so a file that fails to load still
            ' counts as shown, and a repeat call with the same name returns without retrying or
            ' reporting again.
            If mstrCurAbbrevFile = vstrAbbrevFile Then Exit Sub
            mstrCurAbbrevFile = vstrAbbrevFile

            If vstrAbbrevFile = "" Then
                rtfAbbrev.Text = ""
            Else
                rtfAbbrev.Text = ""
                Dim strPathFile As String
                strPathFile = PathAndFile(gInstallInfo.PathInstalled(clsFile.menuFolder.Data_Dic), vstrAbbrevFile)
                ' The suffix picks the stream type: a ".txt" file is read as plain text and any
                ' other name is parsed as RTF.
                If FileHasSuffix(vstrAbbrevFile, ".txt") Then
                    rtfAbbrev.LoadFile(strPathFile, RichTextBoxStreamType.PlainText)
                Else
                    rtfAbbrev.LoadFile(strPathFile, RichTextBoxStreamType.RichText)
                End If
            End If

        Catch ex As Exception
            ' A missing or unreadable file is reported only when this window option is set;
            ' otherwise the box just stays empty.
            If gWinOpt.mblnDictAbbrev Then
                MsgBoxWithProgramTitle(Tx(Ty("Abkürzungsverzeichnis (~1) nicht gefunden!§00985§"), PathAndFile(gInstallInfo.PathInstalled(clsFile.menuFolder.Data_Dic), vstrAbbrevFile)), MsgBoxStyle.OkOnly)
            End If

        End Try

    End Sub

    ''' <summary>
    ''' Returns a cached index when dictionary name, folder and file path all match, the index file
    ''' still exists and the dictionary file's date equals the recorded one. Otherwise it builds a
    ''' new index, caches it only on OK, and returns Nothing on any other result.
    ''' </summary>
    Private Function IndexPathFile(ByVal vstrDictPath As String, ByVal vstrDictFolder As String, ByVal vstrDictFile As String, ByVal vstrDictName As String, ByVal veintDDT As clsDicts.menuDataType) As clsDictIndex

        Dim strPathFile As String
        Dim vDictIndex As clsDictIndex
        Dim intI As Integer
        Dim enuIndexCreateResult As clsIndex.menuIndexCreateResult
        Dim blnPrivateDictIndex As Boolean
        Dim blnOverwrite As Boolean

        strPathFile = PathAndFile(vstrDictPath, vstrDictFile)
        ' mDictIndex is used 1-based: slots 1 to mintNDictIndex hold live entries.
        If mintNDictIndex > 0 Then
            For intI = 1 To mintNDictIndex
                vDictIndex = mDictIndex(intI)
                If vDictIndex.mstrDictName = vstrDictName Then
                    If vDictIndex.mstrFolder = vstrDictFolder Then
                        If vDictIndex.mstrDictPathFile = strPathFile Then
                            ' The recorded date is taken when the entry is built, so any change to
                            ' the dictionary file's timestamp, or a deleted index file, makes the
                            ' entry stale.
                            If FileExists(vDictIndex.mstrIndexPathFile) And vDictIndex.mdtmDictFileDate = SecureFileDateTime(strPathFile, DateTime.MinValue) Then
                                Return vDictIndex
                            Else
                                ' A stale entry is removed by moving the last entry into its slot
                                ' and reducing the count. Order is not kept, and the array is not
                                ' shrunk. The loop then stops, so the moved-in entry is not
                                ' re-checked.
                                mDictIndex(intI) = mDictIndex(mintNDictIndex)
                                mintNDictIndex = mintNDictIndex - 1

                                Exit For
                            End If
                        End If
                    End If
                End If
            Next
        End If

        vDictIndex = New clsDictIndex

        ' A name with the personal-location prefix gets a private index from the first attempt.
        blnPrivateDictIndex = clsFile.LocationOfPrefix(vstrDictName) = clsFile.menuLocation.Personal

        With vDictIndex
            .mblnIsPrivate = blnPrivateDictIndex
            ' The folder is taken from the current mDictFolder caption, not from vstrDictFolder.
            ' The cache test above therefore only hits when callers pass that same caption.
            .mstrFolder = mDictFolder.Caption
            .mstrDictName = vstrDictName
            .mstrDictPathFile = strPathFile
            .mdtmDictFileDate = SecureFileDateTime(strPathFile, DateTime.MinValue)
        End With

        ' VF data must be loaded into mVFTemp here, because the VF branch of
        ' IndexPathFileCallIndexCreate reads mVFTemp instead of the path. XML is read straight
        ' from the path.
        Select Case veintDDT
            Case clsDicts.menuDataType.XML

            Case clsDicts.menuDataType.VF
                VFTempOpen(strPathFile)

            Case Else
                UnexpectedCase("")
        End Select

        ' The loop runs at most twice. If a shared index cannot be made and the user did not
        ' cancel, blnPrivateDictIndex becomes True and the next pass tries a private index. Any
        ' result on a private pass ends the loop.
        Do
            blnOverwrite = False
            enuIndexCreateResult = IndexPathFileCallIndexCreate(strPathFile, vstrDictName, blnPrivateDictIndex, blnOverwrite, vDictIndex, veintDDT)
            If (enuIndexCreateResult = clsIndex.menuIndexCreateResult.IndexOutdated _
            Or enuIndexCreateResult = clsIndex.menuIndexCreateResult.HigherVersion) _
            And enuIndexCreateResult <> clsIndex.menuIndexCreateResult.CancelByUser _
            Then
                ' mstrUseOldIndex holds upper-cased index paths, each wrapped in Chr(0). For a
                ' listed path no overwrite is tried, so the outdated or higher-version result
                ' stays non-OK. A shared index then falls through to the private retry.
                If InStr(mstrUseOldIndex, Chr(0) & UCase(vDictIndex.mstrIndexPathFile) & Chr(0)) = 0 Then
                    blnOverwrite = True
                    enuIndexCreateResult = IndexPathFileCallIndexCreate(strPathFile, vstrDictName, blnPrivateDictIndex, blnOverwrite, vDictIndex, veintDDT)
                End If
            End If

            If enuIndexCreateResult = clsIndex.menuIndexCreateResult.OK Then
                Exit Do
            ElseIf blnPrivateDictIndex Then
                Exit Do
            ElseIf enuIndexCreateResult = clsIndex.menuIndexCreateResult.CancelByUser Then
                Exit Do
            Else
                blnPrivateDictIndex = True
            End If
        Loop

        ' Only successful indexes are cached. ReDim Preserve grows the array by one, so the new
        ' count is a valid slot. Slot 0 is never used.
        If enuIndexCreateResult = clsIndex.menuIndexCreateResult.OK Then
            mintNDictIndex = mintNDictIndex + 1
            ReDim Preserve mDictIndex(mintNDictIndex)
            mDictIndex(mintNDictIndex) = vDictIndex
            Return vDictIndex
        Else
            Return Nothing
        End If

    End Function

    ''' <summary>
    ''' Picks the index builder for the data type: XML gets the file path and mDicts, and VF gets
    ''' the file already loaded into mVFTemp. For any other type UnexpectedCase is called and the
    ''' function returns the enum's default value.
    ''' </summary>
    Private Function IndexPathFileCallIndexCreate(ByVal vstrDictPathFile As String, ByVal vstrDictName As String, ByVal vblnPrivateIndex As Boolean, ByVal vblnOverwrite As Boolean, ByVal vDictIndex As clsDictIndex, ByVal veintDDT As clsDicts.menuDataType) As clsIndex.menuIndexCreateResult

        Select Case veintDDT
            Case clsDicts.menuDataType.XML
                Return mIndex.CreateFromXML(vstrDictPathFile, vstrDictName, vblnPrivateIndex, True, vblnOverwrite, _
                           mDicts, vDictIndex)

            Case clsDicts.menuDataType.VF
                Return mIndex.CreateFromVF(mVFTemp, vstrDictName, vblnPrivateIndex, True, vblnOverwrite, _
                           vDictIndex)

            Case Else
                UnexpectedCase("")

        End Select

    End Function

    ''' <summary>
    ''' Makes mVFTemp hold the VF file at vstrPathFile. If mCall_Act has the same file open, its
    ''' object is borrowed. If mVFTemp already holds that path, it is kept. Otherwise the old one is
    ''' disposed and the file is loaded anew. Any exception leaves mVFTemp Nothing, so callers must
    ''' test it.
    ''' </summary>
    Private Sub VFTempOpen(ByVal vstrPathFile As String)

        Try
            If Not mCall_Act Is Nothing Then
                If mCall_Act.IsSamePathFileAs(vstrPathFile) Then
                    ' Releasing the current temp first avoids leaking an object this form loaded
                    ' itself. VFTempDispose leaves the object alone when it already belongs to
                    ' mCall_Act.
                    VFTempDispose()
                    mVFTemp = mCall_Act.mVF
                    mstrVFTempPathFile = mCall_Act.PathFile
                    Exit Sub
                End If
            End If

            If Not mVFTemp Is Nothing Then
                ' Paths are compared without regard to case, so different casings of one file do
                ' not trigger a reload.
                If UCase(vstrPathFile) = UCase(mstrVFTempPathFile) Then
                    Exit Sub
                Else
                    VFTempDispose()
                End If
            End If

            mVFTemp = New clsVF
            ' The path is stored only after LoadFile returns. If the load throws, the catch clears
            ' both the object and the path.
            Call mVFTemp.LoadFile(vstrPathFile, False, False, gUser)
            mstrVFTempPathFile = vstrPathFile

        Catch ex As Exception
            VFTempDispose()

        End Try

    End Sub

    ''' <summary>
    ''' Clears the remembered path and drops mVFTemp, calling Dispose only when it is not the mVF
    ''' owned by mCall_Act, since that object is still in use there. Exceptions are swallowed, so it
    ''' can run inside catch blocks such as VFTempOpen's.
    ''' </summary>
    Private Sub VFTempDispose()

        Try
            mstrVFTempPathFile = ""

            If mVFTemp Is Nothing Then
            Else
                If mCall_Act Is Nothing Then
                    Call mVFTemp.Dispose()
                ElseIf mVFTemp Is mCall_Act.mVF Then
                Else
                    Call mVFTemp.Dispose()
                End If
                mVFTemp = Nothing
            End If

        Catch ex As Exception
        End Try

    End Sub

    Friend Sub CalcRTFFontSize(ByRef rstrRTFFontSize As String, ByRef rstrRTFFontSizeKey As String, ByRef rstrRTFFontSizeKeyUp As String)

        Dim intFontSize As Integer = 0
        Dim intFontSizeKey As Integer

        ' An index outside the table, or an entry that doubles to 0, leaves intFontSize at 0,
        ' which selects the fixed 26/24 pair below.
        If gWinOpt.mshoDictRtfFontSize >= 0 Then
            If gWinOpt.mshoDictRtfFontSize < msngRtfFontSize.Length Then
                intFontSize = 2 * msngRtfFontSize(gWinOpt.mshoDictRtfFontSize)
                If intFontSize > 0 Then
                    ' Index 0 has no smaller entry, so the key size equals the main size there.
                    If gWinOpt.mshoDictRtfFontSize >= 1 Then
                        intFontSizeKey = 2 * msngRtfFontSize(gWinOpt.mshoDictRtfFontSize - 1)
                    Else
                        intFontSizeKey = intFontSize
                    End If
                End If
            End If
        End If

        If intFontSize = 0 Then
            intFontSize = 26
            intFontSizeKey = 24
        End If

        rstrRTFFontSize = DataStr(intFontSize)
        rstrRTFFontSizeKey = DataStr(intFontSizeKey)
        rstrRTFFontSizeKeyUp = DataStr(Int((intFontSizeKey * 2) / 3 + 0.5)) & "\up" & DataStr(Int(intFontSizeKey / 2 + 0.5))

    End Sub

    ''' <summary>
    ''' Shows the abbreviation RTF stored inside a VF file, using the same mstrCurAbbrevFile
    ''' shortcut as ShowAbbrevDict. The file is opened through VFTempOpen, so it stays in mVFTemp
    ''' for a later IndexPathFile call on the same path. If the open fails, the box stays empty.
    ''' </summary>
    Private Sub ShowAbbrevVoc(ByVal vstrPathFile As String)

        Try
            If mstrCurAbbrevFile = vstrPathFile Then Exit Sub
            mstrCurAbbrevFile = vstrPathFile

            If vstrPathFile = "" Then
                rtfAbbrev.Text = ""
            Else
                rtfAbbrev.Text = ""
                VFTempOpen(vstrPathFile)
                If Not mVFTemp Is Nothing Then
                    clsMonoProblem.RTF_Rtf_set(rtfAbbrev, mVFTemp.mstrAbbrev)
                End If
            End If

        Catch ex As Exception
            rtfAbbrev.Text = ""

        End Try

    End Sub

    ''' <summary>
    ''' Rebuilds the window for the folder picked in cboFolder. It clears all result and text views
    ''' and sets mDictFolder, then builds lstDict with check marks from the saved selection. It also
    ''' updates the no-dictionary message, the special-character panel and the destination
    ''' vocabulary-file combo.
    ''' </summary>
    Private Sub ResetForm()

        Dim intI As Integer
        Dim intPass As Integer
        Dim intFile As Integer
        Dim intIndex As Integer

        Dim blnError As Boolean
        Dim strFN As String

        Dim strsld As System.Text.StringBuilder
        Dim strsldDefault As System.Text.StringBuilder
        Dim strFileList As String
        Dim strFiles() As String
        Dim strFileName As String = ""
        Dim strFile As String
        Dim strPath As String
        Dim blnLF As Boolean
        Dim blnFolderAll As Boolean
        Dim blnLangFolder As Boolean
        Dim enuLocation As clsFile.menuLocation
        Dim strFilterPart As String
        Dim strFilterVFile As String

        Dim lngIndex As Integer

        Dim eDict As clsEDict
        Dim strName As String
        Dim intPos As Integer
        Dim intPosEnd As Integer
        Dim strSort As String
        Dim blnLatinFile As Boolean
        Dim vLangInfo As clsLangInfo
        Dim shoCharSet As Short
        Dim strSpChar As String
        Dim blnSpecialChar As Boolean

        Dim eact As clsAct

        strsld = New System.Text.StringBuilder
        strsldDefault = New System.Text.StringBuilder

        ' Layout is suspended only while the lists and text boxes are cleared, and resumed without
        ' a forced layout pass.
        Me.SuspendLayout()

        lstDict.Items.Clear()
        lvwResult.Items.Clear()
        lstScroll.Items.Clear()
        lblEntry.Text = Ty("Wörterbucheintrag:§00986§")

        clsMonoProblem.RTF_Rtf_set(rtfText(ciLng1), "")
        clsMonoProblem.RTF_Rtf_set(rtfText(ciLng2), "")
        mstrLastTextRTF(ciLng1) = ""
        mstrLastTextRTF(ciLng2) = ""
        rtfAbbrev.Text = ""
        mstrCurAbbrevFile = ""
        meintLastTextDataType = clsDicts.menuDataType.None
        lstScroll.Visible = False
        lblScroll.Visible = False

        Me.ResumeLayout(False)

        If Not mDictResultCur Is Nothing Then
            mDictResultCur.mstrPath = ""
        End If

        ShowElements(TriState.False, TriState.False, TriState.False)

        mDicts.SetPrefs()


        ' Index 0, or no selection, means all folders: an empty caption with an undetermined
        ' language. Every later test for an empty caption treats this as the all-folders view.
        If cboFolder.SelectedIndex < 1 Then
            mDictFolder = New clsLanguage("", clsISOLang.Undetermined())
        Else
            mDictFolder = New clsLanguage(cboFolder.Text, gLangInfos)
        End If


        ' #############################################################################################################################
        '  Sort 1: Dictionaries
        ' #############################################################################################################################

        Dim strDefaultDictList As String = ""

        ' mstrDictFileSelect holds sections of Chr(1), an upper-cased folder caption and Chr(0),
        ' followed by that folder's checked names up to the next Chr(1). Example:
        ' Chr(1)"EN"Chr(0)"A"Chr(0)"B"Chr(1) gives strDefaultDictList = Chr(0)"A"Chr(0)"B"Chr(0),
        ' upper-cased for matching.
        intI = InStr(gWinOpt.mstrDictFileSelect, Chr(1) & UCase(mDictFolder.Caption) & Chr(0))

        If intI > 0 Then
            intI = intI + Len(Chr(1) & LCase(mDictFolder.Caption) & Chr(0))

            intPos = InStr(intI, gWinOpt.mstrDictFileSelect, Chr(1))
            ' A section with no names, or one not closed by a further Chr(1), yields no saved
            ' list. The publisher-based defaults below then apply.
            If intPos > 0 And intPos > intI Then
                strDefaultDictList = UCase(Chr(0) & Mid(gWinOpt.mstrDictFileSelect, intI, intPos - intI) & Chr(0))
            End If
        End If

        Dim strDict As String

        ' strDict is the preferred display order. It starts with fixed vocabulary names for some
        ' publisher and language pairs, marked with a leading Chr(160) as vocabulary entries are.
        ' A section for this folder in mstrDictFileSort, in the same format as above, replaces it.
        strDict = ""
        Select Case gAccess.Publisher
            Case genuPublisher.WELRONOR
                If mDictFolder.HasValidISOLang Then
                    If mDictFolder.ISOLang.IsEnglish Then
                        strDict = Chr(160) & "Grundwortschatz" & Chr(0) & Chr(160) & "Business English" & Chr(0)
                    ElseIf mDictFolder.ISOLang.IsFrench Or mDictFolder.ISOLang.IsItalian Or mDictFolder.ISOLang.IsSpanish Then
                        strDict = Chr(160) & "Grundwortschatz" & Chr(0)
                    End If
                End If

            Case genuPublisher.VR, genuPublisher.BrVR

            Case Else
                UnexpectedCase("")

        End Select

        intPos = InStr(gWinOpt.mstrDictFileSort, Chr(1) & UCase(mDictFolder.Caption) & Chr(0))
        If intPos > 0 Then
            intPos = intPos + Len(Chr(1) & LCase(mDictFolder.Caption) & Chr(0))
            intPosEnd = InStr(intPos, gWinOpt.mstrDictFileSort, Chr(1))
            If intPosEnd > 0 And intPosEnd > intPos Then
                strDict = Mid(gWinOpt.mstrDictFileSort, intPos, intPosEnd - intPos) & Chr(0)
            End If
        End If

        strFiles = Nothing

        ' strsld collects every listable name and strsldDefault the checked ones. Both start with
        ' Chr(0) and end each entry with Chr(0), so any entry can be found as Chr(0) + name +
        ' Chr(0). Dictionary names carry a leading space, and vocabulary files a leading Chr(160).
        strsld.Append(Chr(0))
        strsldDefault.Append(Chr(0))

        ' intIndex counts checked entries. Zero later forces the first tab.
        intIndex = 0

        mblnDictInstalled = False

        ' Three passes scan the installed dictionary data folder for .sgml, .lfg and .xml files.
        ' mblnDictInstalled becomes True as soon as any file is found.
        For intFile = 1 To 3

            strFilterPart = ""
            Select Case intFile
                Case 1
                    strFilterPart = ".sgml"

                Case 2
                    strFilterPart = ".lfg"

                Case 3
                    strFilterPart = ".xml"

                Case Else
                    UnexpectedCase("")
            End Select

            strFiles = SecureGetFiles(gInstallInfo.PathInstalled(clsFile.menuFolder.Data_Dic), "*" _
                & strFilterPart)

            If strFiles Is Nothing Then
            Else
                For Each strFN In strFiles
                    strFileName = FileOf(strFN)
                    mblnDictInstalled = True

                    blnError = True
                    strFilterVFile = "-demo" & strFilterPart
                    If StrEndsWith(UCase(strFileName), UCase(strFilterVFile), True) Then
                        blnError = Not FileExists(gInstallInfo.PathInstalled(clsFile.menuFolder.Data_Dic), NoSuffix(strFileName, strFilterVFile, False) & strFilterVFile)
                    End If

                    If blnError Then
                        ' Only files that mDicts knows by file name, with a positive index, are
                        ' listed.
                        intI = mDicts.IndexOfFileName(strFileName)

                        If intI > 0 Then
                            With mDicts.mDict(intI)

                                ' A dictionary is listed in the all-folders view, when either of
                                ' its languages matches the folder language, or in the demo folder
                                ' when ListAllDictsInDemoFolder is on. Without a saved list, only
                                ' the language or demo matches are checked. With one, exactly the
                                ' names in it are checked.
                                blnFolderAll = String.IsNullOrEmpty(mDictFolder.Caption)
                                If mDictFolder.HasValidISOLang AndAlso .mLang1.ISOLang.IsEqual(mDictFolder.ISOLang, True) Then
                                    blnLangFolder = True
                                ElseIf mDictFolder.HasValidISOLang AndAlso .mLang2.ISOLang.IsEqual(mDictFolder.ISOLang, True) Then
                                    blnLangFolder = True
                                ElseIf gAccess.ListAllDictsInDemoFolder And mDictFolder.Caption = gstrDemoFolder Then
                                    blnLangFolder = True
                                Else
                                    blnLangFolder = False
                                End If

                                If blnFolderAll Or blnLangFolder Then
                                    strsld.Append(" " & .mstrName & Chr(0))

                                    If String.IsNullOrEmpty(strDefaultDictList) Then

                                        ' strDefaultDictList ist noch nicht festgelegt.
                                        ' deshalb werden die Wörterbücher ausgewählt, die dem Ordner zugeordnet sind

                                        If blnLangFolder Then
                                            strsldDefault.Append(" " & .mstrName & Chr(0))
                                            intIndex = intIndex + 1
                                        End If

                                    ElseIf InStr(strDefaultDictList, Chr(0) & UCase(.mstrName) & Chr(0)) > 0 Then

                                        ' strDefaultDictList ist festgelegt. Jetzt werden genau die darin enthaltenen Einträge übernommen.

                                        strsldDefault.Append(" " & .mstrName & Chr(0))
                                        intIndex = intIndex + 1
                                    End If
                                End If
                            End With
                        End If
                    End If
                Next
            End If
        Next intFile

        ' #############################################################################################################################
        '  Sort 2: eDicts
        ' #############################################################################################################################

        If clsEDicts.EDictCount > 0 Then

            ' eDicts are listed by ShortTitle and skipped when that title is already in strsld, so
            ' a name is never added twice. VB's And binds tighter than Or, so the demo-folder
            ' check forms one combined alternative.
            For lngIndex = 1 To clsEDicts.EDictCount
                eDict = clsEDicts.EDict(lngIndex)

                If eDict Is Nothing Then
                    UnexpectedCase("")
                ElseIf String.IsNullOrEmpty(mDictFolder.Caption) Or eDict.HasISOLang(mDictFolder.ISOLang) Or gAccess.ListAllDictsInDemoFolder And mDictFolder.Caption = gstrDemoFolder Then
                    strName = eDict.ShortTitle
                    If InStr(strsld.ToString(), Chr(0) & " " & strName & Chr(0)) <= 0 Then
                        strsld.Append(" " & strName & Chr(0))

                        If String.IsNullOrEmpty(strDefaultDictList) Then
                            If eDict.HasISOLang(mDictFolder.ISOLang) Or gAccess.ListAllDictsInDemoFolder And mDictFolder.Caption = gstrDemoFolder Then
                                strsldDefault.Append(" " & strName & Chr(0))
                                intIndex = intIndex + 1
                            End If
                        ElseIf InStr(strDefaultDictList, Chr(0) & UCase(strName) & Chr(0)) > 0 Then
                            strsldDefault.Append(" " & strName & Chr(0))
                            intIndex = intIndex + 1
                        End If
                    End If
                End If
            Next lngIndex
        End If

        ' In the all-folders view with no saved list and nothing checked, every listed name is
        ' checked by copying strsld.
        If intIndex = 0 And strDefaultDictList = "" And mDictFolder.Caption = "" Then
            strsldDefault = New System.Text.StringBuilder(strsld.ToString())
        End If

        ' #############################################################################################################################
        '  Sort 3: Voc
        ' #############################################################################################################################

        If String.IsNullOrEmpty(strDefaultDictList) Then

            Select Case gAccess.Publisher
                Case genuPublisher.WELRONOR
                    If mDictFolder.HasValidISOLang Then
                        If mDictFolder.ISOLang.IsEnglish Then
                            strsldDefault.Insert(0, Chr(0) & Chr(160) & "Grundwortschatz" & Chr(0) & Chr(160) & "Business English")

                        ElseIf mDictFolder.ISOLang.IsFrench Or mDictFolder.ISOLang.IsItalian Or mDictFolder.ISOLang.IsSpanish Then
                            strsldDefault.Insert(0, Chr(0) & Chr(160) & "Grundwortschatz")
                        End If
                    End If

                Case genuPublisher.VR, genuPublisher.BrVR
                    If mDictFolder.HasValidISOLang Then
                        If mDictFolder.ISOLang.IsOldGreek Then
                            strsldDefault.Insert(0, Chr(0) & Chr(160) & "Rehkopf")
                        ElseIf mDictFolder.ISOLang.IsOldHebrew Then
                            strsldDefault.Insert(0, Chr(0) & Chr(160) & "Stähli")
                        ElseIf mDictFolder.ISOLang.IsLatin Then
                            strsldDefault.Insert(0, Chr(0) & Chr(160) & "Compendium Vocabulorum")
                        End If
                    End If

                Case Else
                    UnexpectedCase("")

            End Select
        End If

        ' Vocabulary files are listed only for a specific folder. The loop casts 0 to 2 to
        ' menuLocation and skips the Common location unless PathsDiffer reports a separate Voc
        ' path. Each file gets its location prefix and is checked only if that prefixed name is in
        ' the saved list.
        If String.IsNullOrEmpty(mDictFolder.Caption) Then
        Else
            For intPass = 0 To 2
                enuLocation = intPass
                If (enuLocation = clsFile.menuLocation.Common) And Not gInstallInfo.PathsDiffer(clsFile.menuFolder.Voc) Then
                    Continue For
                End If
                strPath = gInstallInfo.Path(enuLocation, clsFile.menuFolder.Voc, gUser)
                If strPath = "" Then
                    Continue For
                End If
                strPath = PathAndPath(strPath, mDictFolder.Caption)

                strFiles = SecureGetFiles(strPath, WithSuffixVTCur("*"))

                If strFiles Is Nothing Then
                Else
                    For Each strFN In strFiles
                        strFile = NoSuffixVTCur(FileOf(strFN))
                        strsld.Append(Chr(160) & clsFile.Prefix(enuLocation) & strFile & Chr(0))

                        If InStr(strDefaultDictList, Chr(0) & UCase(clsFile.Prefix(enuLocation) & strFile) & Chr(0)) > 0 Then
                            strsldDefault.Append(Chr(160) & clsFile.Prefix(enuLocation) & strFile & Chr(0))
                            intIndex = intIndex + 1
                        End If
                    Next

                End If
            Next
        End If

        ' The first tab is forced when nothing is checked, or when tab 1 is showing with an empty
        ' result list.
        If intIndex = 0 Or (tabDict.SelectedIndex = 1 And lvwResult.Items.Count = 0) Then
            SetTab(tabDict, 0)
        End If

        strSort = strsld.ToString()

        strFileList = strsldDefault.ToString()

        ' Names in strDict come first, in that order, but only if they were actually found. Each
        ' one is cut out of strSort so the sorted pass below cannot add it again.
        strFiles = Split(strDict, Chr(0))

        If Not strFiles Is Nothing Then

            If strFiles.Length > 0 Then

                For Each strFile In strFiles
                    If String.IsNullOrEmpty(strFile) Then
                    Else
                        intPos = InStr(strSort, Chr(0) & strFile & Chr(0))
                        If intPos > 0 Then
                            lstDict.Items.Add(strFile, InStr(strFileList, Chr(0) & strFile & Chr(0)) > 0)
                            ' The cut keeps the trailing Chr(0) as separator. Example: strSort =
                            ' Chr(0)" A"Chr(0)" B"Chr(0) and strFile = " A" give intPos 1, an
                            ' empty Left part, and Mid from position 4, which leaves Chr(0)"
                            ' B"Chr(0).
                            strSort = VB.Left(strSort, intPos - 1) & Mid(strSort, intPos + Len(CStr(Chr(0))) + Len(strFile))
                        End If
                    End If
                Next strFile
            End If
        End If

        ' The remaining names are sorted. The empty pieces produced by adjacent or outer Chr(0)
        ' delimiters are skipped.
        strFiles = Split(strSort, Chr(0))

        If strFiles Is Nothing Then
        ElseIf strFiles.Length <= 0 Then
        Else
            Array.Sort(Of String)(strFiles)

            For Each strFile In strFiles
                If String.IsNullOrEmpty(strFile) Then
                Else
                    lstDict.Items.Add(strFile, InStr(strFileList, Chr(0) & strFile & Chr(0)) > 0)
                End If
            Next
        End If

        Call SetLst(lstDict, -1)

        blnLF = lstDict.Items.Count > 0
        lstDict.Visible = blnLF
        cmdDictSelAll.Visible = blnLF
        cmdDictSelNone.Visible = blnLF
        cmdMoveUp.Visible = blnLF
        cmdMoveDown.Visible = blnLF
        lblNoDict.Visible = Not blnLF

        ' blnError is reused here as "append the add-content hint". A specific folder with nothing
        ' in it gets the empty-folder text. The all-folders entry with other folders available
        ' gets the text asking the user to pick a folder. Otherwise the text says there is no
        ' content at all.
        If blnLF = False Then
            If Not cboFolder.SelectedIndex <= 0 Then
                strSort = Ty("Dieser S+ordner enthält gegenwärtig keine Wörterbücher oder V+dateien.§08069§")
                blnError = True
            ElseIf Not cboFolder.Items.Count <= 1 Then
                strSort = Ty("Gegenwärtig sind keine Wörterbücher installiert.§08070§")
                strSort = strSort & " " & Ty("Bitte wählen Sie einen S+ordner aus, um die darin enthaltenen V+dateien zu durchsuchen.§08071§")
                blnError = False
            Else
                strSort = Ty("Bislang enthält das Programm noch keine Wörterbücher oder V+dateien.§08072§")
                blnError = True
            End If

            If blnError Then
                strSort = strSort & vbNewLine & vbNewLine & Ty("Klicken Sie auf 'Schließen' und nutzen Sie die Funktionen im Abschnitt 'Lerninhalte hinzufügen', um neue Lerninhalte aus dem Internet zu laden, zu importieren oder einzugeben.§08073§")
            End If

            Select Case gAccess.Publisher
                Case genuPublisher.WELRONOR
                    strSort = strSort & vbNewLine & vbNewLine & Ty("Hinweis: Wenn Sie ein Wellerel e-Wörterbuch erwerben und auf diesem Computer installieren, steht dieses Wörterbuch automatisch auch im+V+trainer zur Verfügung.§08074§")

                Case genuPublisher.VR, genuPublisher.BrVR

                Case Else
                    UnexpectedCase("")

            End Select

            lblNoDict.Text = strSort
        End If

        ' #############################################################################################################################
        '  Special Char Dialog box
        ' #############################################################################################################################

        blnLatinFile = True
        blnSpecialChar = False

        ' The special-character panel is shown only for a specific folder whose language info
        ' supplies a special-character string, and only when mSpecialChar exists. Only the ciLng1
        ' slot is filled.
        mLangInfoSpChar(ciLng1) = Nothing
        mLangInfoSpChar(ciLng2) = Nothing

        If Not (String.IsNullOrEmpty(mDictFolder.Caption)) Then
            vLangInfo = gLangInfos.LangInfo(mDictFolder.ISOLang, True)

            If Not vLangInfo Is Nothing Then
                shoCharSet = vLangInfo.mshoCharSet
                strSpChar = vLangInfo.SpecialChar(gUser.mUserInterfaceISOLang)

                If Not String.IsNullOrEmpty(strSpChar) And Not mSpecialChar Is Nothing Then
                    mSpecialChar.Initialize(mStysSearch, strSpChar, "", 0, 0, shoCharSet, 0)

                    mLangInfoSpChar(ciLng1) = vLangInfo
                    blnSpecialChar = True
                End If
            End If
        End If

        picSpecialChar.Visible = blnSpecialChar
        Call picSpecialChar.Invalidate()

        rtfSearch.Visible = mRtfSearch.mblnShowRtfSearch

        ' The active vocabulary file is offered for preselection only when its object or its file
        ' path reports write access.
        eact = mCall_Act
        If Not eact Is Nothing Then
            If Not eact.mVF.HasWriteAccess Then
                If Not HasWriteAccess(eact.PathFile) Then
                    eact = Nothing
                End If
            End If
        End If

        RefreshCboDestVFile(eact)
        ' The selection handler is run directly with Nothing arguments, so controls that depend on
        ' the destination combo match the refilled list.
        cboDestVFile_SelectedIndexChanged(Nothing, Nothing)

        SecureSetFocusSearch(False)

        Call MousePointerDefault()

    End Sub

    ''' <summary>
    ''' Refills cboDestVFile with the current folder's vocabulary files and always adds the "create
    ''' new" entry last. It preselects the file matching vSetToAct when one is given.
    ''' mblnChangingCboDestVFile is True only while the combos are being refilled.
    ''' </summary>
    Private Sub RefreshCboDestVFile(ByVal vSetToAct As clsAct)

        mblnChangingCboDestVFile = True

        cboDestVFile.Items.Clear()
        cboChapter.Items.Clear()

        Dim strPathFile As String
        Dim VFLs As clsVFList

        ' In the all-folders view no files are listed, so only the "create new" entry appears.
        If Not (String.IsNullOrEmpty(mDictFolder.Caption)) Then

            strPathFile = ""
            If Not (mCall_Act Is Nothing) Then
                strPathFile = mCall_Act.PathFile
            End If

            VFLs = New clsVFList(gInstallInfo, gLangInfos, gUser, genuVersion.V5, Nothing, mDictFolder.Caption, False, clsVFList.menuCaptionStyle.PrefixFile, strPathFile)

            VFLs.FillCboVFile(cboDestVFile, mDictFolder.Caption, False)
            VFLs.Dispose()
        End If
        cboDestVFile.Items.Add(Ty("Neue V+datei erstellen ...§08075§"))

        If Not vSetToAct Is Nothing Then
            Dim i As Integer
            Dim vVFileListItem As clsVFListItem
            ' The loop stops before the last item because that one is the "create new" text, not a
            ' clsVFListItem.
            For i = 0 To cboDestVFile.Items.Count - 2
                vVFileListItem = cboDestVFile.Items(i)
                If vSetToAct.IsSamePathFileAs(vVFileListItem.mstrPathFile) Then
                    SetCbo(cboDestVFile, i)
                    Exit For
                End If
            Next
        End If


        mblnChangingCboDestVFile = False

    End Sub

    ''' <summary>
    ''' Plays the first available media item of the current result. Language 1 media is tried first,
    ''' unless the result's vocabulary language is ciLng2, in which case the order is swapped. The
    ''' loop stops at the first PlayFirst call that returns True.
    ''' </summary>
    Private Sub MedPlayFirst()

        If mblnEnterToVocRunning Then Exit Sub

        If mDictResultCur Is Nothing Then Exit Sub

        Dim aintMediaType(ciLng2) As Integer
        Dim lngIndex As Integer
        Dim intMediaType As Integer

        aintMediaType(ciLng1) = ciLng1
        aintMediaType(ciLng2) = ciLng2

        If Not mDictResultCur Is Nothing Then
            If mDictResultCur.mshoVocLang = ciLng2 Then
                aintMediaType(ciLng1) = ciLng2
                aintMediaType(ciLng2) = ciLng1
            End If
        End If

        For lngIndex = 1 To ciLng2
            intMediaType = aintMediaType(lngIndex)

            If mDictMedSymbols(intMediaType).PlayFirst(gOptionsOpt, mDictResultCur.mMediaSources(intMediaType), gUser.TempPath) Then
                Exit For
            End If
        Next

    End Sub

    ''' <summary>
    ''' Copies cboSearch's caret position and selection length into mintCboSearchSelStart and
    ''' mintCboSearchSelLen.
    ''' </summary>
    Private Sub CboSearchGetPos()

        mintCboSearchSelStart = cboSearch.SelectionStart()
        mintCboSearchSelLen = cboSearch.SelectionLength()

    End Sub

End Class
