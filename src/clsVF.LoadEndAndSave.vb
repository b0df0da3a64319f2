' Finishes loading a vocabulary data set, saves it to a file, and converts it to and from a
' compressed Base64 string; it also sets auto-text rules for known training files and converts
' styled or old-font text. Loading ends in LoadFileEnd, which turns ID columns into auto-increment
' columns and upgrades data according to mintFileVersion before clearing mblnModified. SaveFile
' and ToBase64 follow the same preparation: they recompute the count, set the version fields, and
' write styles and properties into mdset with SaveSty and SaveProp. Only then do they serialize
' mdset together with its schema. FromBase64 reverses ToBase64 by replacing mdset and handing the
' result to LoadFileEnd1. All of these share mdset, mdtabVoc, the version fields and the modified
' flag.
Option Strict On
Option Explicit On

Imports System.IO
Imports System.Text

Partial Friend Class clsVF

    'new in VI 4.00.00
    '----------------


    Private Sub LoadVT2FileAutoText()

        '**  Prüfungen ergaben folgende Prinzipen:
        '--------------------------------------
        'stellen, vor denen das eigentliche zu Lernende Wort steht. Nur bis 6 zeichen: "the, "," (", Doppelpunkt lassen wir diskussionslos weg, da er bei der Display Aufbereitung geklärt wird
        'Runde Klammern (...), die auch die Suchfunktion soz. nicht berücksichtigt um Kurzantworten zulassen zu können
        'Eckige klammern kann also nicht verwendet werden, weil sie ja das ganze Wort in Lernform zu sehen sind.



        Dim bolBrack_Rig As Boolean

        ' These flags control the copying step after the Select. Only bolBrack_Rig turns that step
        ' on; fPuz, bolType2_Aud and bolType2_Pic choose which target groups receive copies.
        Dim fPuz As Boolean 'Puzzle Both
        Dim bolType2_Aud As Boolean
        Dim bolType2_Pic As Boolean

        bolBrack_Rig = False

        fPuz = False
        bolType2_Aud = False
        ' bolType2_Pic starts True and is never changed, so whenever the copying step runs, the
        ' picture settings are copied from the puzzle settings.
        bolType2_Pic = True

        Dim intLang As Integer
        Dim vATxt As clsAutoTexts

        ' The training-file name must match one of these strings exactly. Any other name leaves
        ' every auto-text setting as it was.
        Select Case mstrTrainFile
            Case "Eng-Bus-20020202-020202-LKG", _
                 "Eng-Bus-20020202-020202-LKG-Demo" 'englisch, deutsch
                ' Sets "(...)" brackets on the right-side word rules for both languages. Because
                ' bolBrack_Rig is set, these settings are later copied to phrases, puzzle and
                ' picture.
                mAutoTexts(1).mAutoWrdRig.SetBracks(True, "(...)")
                mAutoTexts(2).mAutoWrdRig.SetBracks(True, "(...)")
                bolBrack_Rig = True

                fPuz = True

            Case "Eng-Der-20020202-020202-LKG"
                mAutoTexts(1).mAutoWrdRig.SetBracks(True, "(...)")
                mAutoTexts(2).mAutoWrdRig.SetBracks(True, "(...)")
                bolBrack_Rig = True

                fPuz = True

            Case "Eng-Gru-20020202-020202-LKG", _
                 "Eng-Gru-20020202-020202-LKG-Demo" 'englisch, deutsch
                mAutoTexts(1).mAutoWrdRig.SetBracks(True, "(...)")
                mAutoTexts(2).mAutoWrdRig.SetBracks(True, "(...)")
                bolBrack_Rig = True

                fPuz = True

            Case "Fra-Gru-20020202-020202-LKG", _
                 "Fra-Gru-20020202-020202-LKG-Demo" 'französisch, deutsch
                ' For the French, Italian and Spanish files, bolBrack_Rig stays False, so nothing
                ' is copied below. That is why the phrase rules are set explicitly here, with the
                ' same prefix list but False as the first argument.
                mAutoTexts(1).mAutoWrdRig.SetPrefix(True, "le, la, l', les, le/la")
                mAutoTexts(1).mAutoWrdRig.SetBracks(True, "(...)")
                mAutoTexts(2).mAutoWrdRig.SetBracks(True, "(...)")

                mAutoTexts(1).mAutoPhrRig.SetPrefix(False, "le, la, l', les, le/la")
                mAutoTexts(1).mAutoPhrRig.SetBracks(True, "(...)")
                mAutoTexts(2).mAutoPhrRig.SetBracks(True, "(...)")
                fPuz = True

            Case "Fra-Der-20020202-020202-LKG"
                mAutoTexts(1).mAutoWrdRig.SetPrefix(True, "le, la, l', les")
                mAutoTexts(1).mAutoWrdRig.SetBracks(True, "(...)")
                mAutoTexts(2).mAutoWrdRig.SetPrefix(True, "der, die, das")
                mAutoTexts(2).mAutoWrdRig.SetBracks(True, "(...)")

                mAutoTexts(1).mAutoPhrRig.SetPrefix(False, "le, la, l', les")
                mAutoTexts(1).mAutoPhrRig.SetBracks(True, "(...)")
                mAutoTexts(2).mAutoPhrRig.SetPrefix(False, "der, die, das")
                mAutoTexts(2).mAutoPhrRig.SetBracks(True, "(...)")
                fPuz = True

            Case "Ita-Gru-20020202-020202-LKG", _
                 "Ita-Gru-20020202-020202-LKG-Demo" 'italienisch, deutsch
                mAutoTexts(1).mAutoWrdRig.SetPrefix(True, "il, la, l', lo")
                mAutoTexts(1).mAutoWrdRig.SetBracks(True, "(...)")
                mAutoTexts(2).mAutoWrdRig.SetBracks(True, "(...)")

                mAutoTexts(1).mAutoPhrRig.SetPrefix(False, "il, la, l', lo")
                mAutoTexts(1).mAutoPhrRig.SetBracks(True, "(...)")
                mAutoTexts(2).mAutoPhrRig.SetBracks(True, "(...)")
                fPuz = True

            Case "Ita-Der-20020202-020202-LKG"
                mAutoTexts(1).mAutoWrdRig.SetPrefix(True, "il, la, l', lo")
                mAutoTexts(1).mAutoWrdRig.SetBracks(True, "(...)")
                mAutoTexts(2).mAutoWrdRig.SetBracks(True, "(...)")

                mAutoTexts(1).mAutoPhrRig.SetPrefix(False, "il, la, l', lo")
                mAutoTexts(1).mAutoPhrRig.SetBracks(True, "(...)")
                mAutoTexts(2).mAutoPhrRig.SetBracks(True, "(...)")
                fPuz = True

            Case "Spa-Gru-20020202-020202-LKG", _
                 "Spa-Gru-20020202-020202-LKG-Demo" 'spanisch, deutsch
                mAutoTexts(1).mAutoWrdRig.SetPrefix(True, "el, la, los, las")
                mAutoTexts(1).mAutoWrdRig.SetBracks(True, "(...)")
                mAutoTexts(2).mAutoWrdRig.SetBracks(True, "(...)")

                mAutoTexts(1).mAutoPhrRig.SetPrefix(False, "el, la, los, las")
                mAutoTexts(1).mAutoPhrRig.SetBracks(True, "(...)")
                mAutoTexts(2).mAutoPhrRig.SetBracks(True, "(...)")
                fPuz = True

            Case "Spa-Der-20020202-020202-LKG"
                ' The Spanish prefix list also contains each article in round brackets, and the
                ' phrase rules further down use the same list.
                mAutoTexts(1).mAutoWrdRig.SetPrefix(True, "el, la, los, las, (el), (la), (los), (las)")
                mAutoTexts(1).mAutoWrdRig.SetBracks(True, "(...)")
                mAutoTexts(2).mAutoWrdRig.SetBracks(True, "(...)")

                mAutoTexts(1).mAutoPhrRig.SetPrefix(False, "el, la, los, las, (el), (la), (los), (las)")
                mAutoTexts(1).mAutoPhrRig.SetBracks(True, "(...)")
                mAutoTexts(2).mAutoPhrRig.SetBracks(True, "(...)")
                fPuz = True

            Case "Gri-Reh-20050315-120000-VR", _
                 "Gri-Reh-20050315-120000-VR-Demo"
                ' These cases change only style auto-text, through a one-letter key and four
                ' flags. They leave mAutoTexts untouched.
                mStysCommon.SetAutoText("k", False, False, False, False)
                mStysCommon.SetAutoText("l", False, False, False, False)

            Case "Heb-Stä-20050315-120000-VR", _
                 "Heb-Stä-20050315-120000-VR-Demo"
                mStysCommon.SetAutoText("k", False, False, False, False)
                mStysCommon.SetAutoText("l", False, False, False, False)

            Case "Deu-Rec-20020611-101401-6826af1b"
                mStysCommon.SetAutoText("0", True, True, True, True)

            Case "Eng-Bes-20050912-120000-ac0e31ba", _
                 "Eng-Com-20050912-120000-4bde3df1", _
                 "Eng-Ges-20050912-120000-33240c04", _
                 "Eng-Int-20050912-120000-ff4dcdd7"
                mStysCommon.SetAutoText("k", False, False, False, False)

            Case "Eng-NT-20020611-101414-e7f4800c"
                mAutoTexts(1).mAutoWrdRig.SetBracks(True, "[]")
                ' Copies the bracket settings of the right-side word rule into the audio word
                ' rule. With bolType2_Aud set, the audio rule is later copied again into the Pho
                ' rules.
                mAutoTexts(1).mAutoWrdAud.CopyFrom(mAutoTexts(1).mAutoWrdRig, False)
                mAutoTexts(2).mAutoWrdRig.SetBracks(True, "[]")
                mAutoTexts(2).mAutoWrdAud.CopyFrom(mAutoTexts(2).mAutoWrdRig, False)
                bolBrack_Rig = True

                fPuz = True
                bolType2_Aud = True

            Case "Geo-Län-20020611-101423-36188be8"
                ' This case sets the right-side word rule of language 2 only, using a list of
                ' labels. Since bolBrack_Rig stays False, nothing is copied from it.
                mAutoTexts(2).mAutoWrdRig.SetBracks(True, "Auto:, Internet:")

            Case "Kla-Myt-20020611-163430-22d35739"
                mStysCommon.SetAutoText("k", False, False, False, False)


            Case "Kom-ABC-20020611-101356-b21ee486"
                mStysCommon.SetAutoText("s", False, False, False, False)

            Case "Phy-Ein-20020611-164508-0dfef080"
                mStysCommon.SetAutoText("k", False, False, False, False)
                mStysCommon.SetAutoText("t", False, False, False, False)
                mStysCommon.SetAutoText("g", False, False, False, False)

            Case "The-Per-20020611-101424-7e835482"
                mStysCommon.SetAutoText("t", True, True, True, True)

        End Select


        ' The word-to-phrase copies for both languages happen in a first loop, before the second
        ' loop runs. This order matters because the second loop reads the phrase rules this first
        ' loop has just filled.
        If bolBrack_Rig Then
            For intLang = 1 To 2
                vATxt = mAutoTexts(intLang)
                vATxt.mAutoPhrRig.CopyFrom(vATxt.mAutoWrdRig, False)
                vATxt.mAutoPhrAud.CopyFrom(vATxt.mAutoWrdAud, False)
            Next

            For intLang = 1 To 2
                vATxt = mAutoTexts(intLang)

                If fPuz Then
                    ' The puzzle rules have to be filled before the picture rules, because those
                    ' are copied from them a few lines below. Every case that sets bolBrack_Rig
                    ' also sets fPuz.
                    vATxt.mAutoWrdPuz.CopyFrom(vATxt.mAutoWrdRig, False)
                    vATxt.mAutoPhrPuz.CopyFrom(vATxt.mAutoPhrRig, False)
                End If
                If bolType2_Aud Then
                    vATxt.mAutoWrdPho.CopyFrom(vATxt.mAutoWrdAud, False)
                    vATxt.mAutoPhrPho.CopyFrom(vATxt.mAutoPhrAud, False)
                End If
                If bolType2_Pic Then
                    vATxt.mAutoWrdPic.CopyFrom(vATxt.mAutoWrdPuz, False)
                    vATxt.mAutoPhrPic.CopyFrom(vATxt.mAutoPhrPuz, False)
                End If
            Next
        End If

    End Sub

    ''' <summary>
    ''' Besides what is described below, this method makes the ID columns auto-increment and adds
    ''' default special characters. It ends by clearing mblnModified, because these load-time
    ''' upgrades are not user edits.
    ''' </summary>
    Private Sub LoadFileEnd()
        'called at end of loading Vok
        '----------------------------
        'writes the version number for new created Vok, sets NVoc, VocID ...
        'converts from loaded Version to current Version

        '----------------------------------------------------------------
        Dim i As Integer
        Dim vstrTableName As String

        CalcVocFields()
        CalcNVoc()
        CalcVocIDMax()

        Dim vCats As New clsCats
        Try
            ' Any exception in this block, such as a missing table or ID column, goes to
            ' UnexpectedCase and skips the remaining tables. The version upgrades below still run.
            LoadFileEndTreatTable(mstrTABLE_VOC, mstrCOL_INT_ID)
            LoadFileEndTreatTable(mstrTABLE_STY, IDColumn(mstrTABLE_STY))
            If mdset.Tables.Contains(mstrTABLE_AUTHOR) Then
                LoadFileEndTreatTable(mstrTABLE_AUTHOR, IDColumn(mstrTABLE_AUTHOR))
            End If

            ' clsCats.Calc collects the category tables; mCat is read here from index 1 up to
            ' Count.
            vCats.Calc(Me)
            If vCats.Count > 0 Then
                For i = 1 To vCats.Count
                    vstrTableName = vCats.mCat(i).mstrTableName
                    LoadFileEndTreatTable(vstrTableName, IDColumn(vstrTableName))
                Next
            End If

        Catch ex As Exception
            UnexpectedCase("")

        End Try


        ' Files older than version 30903 have no hash column. This adds it as Int32, then passes
        ' each row through VEntrySetBoth with the row's own two entries, so anything the setter
        ' derives is computed for these old rows as well.
        If mintFileVersion < 30903 Then
            If Not mdtabVoc.Columns.Contains(mstrCOL_INT_HASH) Then
                mdtabVoc.Columns.Add(mstrCOL_INT_HASH, Type.GetType("System.Int32"))
                Dim drVoc As DataRow
                For Each drVoc In mdtabVoc.Rows
                    VEntrySetBoth(drVoc, VEntry1(drVoc), VEntry2(drVoc))
                Next
            End If
        End If

        ' Only these two exact names are converted; their Demo names are not in the list.
        If mintFileVersion < 30903 Then
            Select Case mstrTrainFile
                Case "Gri-Reh-20050315-120000-VR", _
                     "Heb-Stä-20050315-120000-VR"
                    LoadFileEndConvertTheo()
            End Select
        End If

        ' For five named files older than 40028: if the target group is not German, each German
        ' side with an empty special-character string gets "äöüß". Values that are already set are
        ' kept.
        If mintFileVersion < 40028 Then
            Select Case mstrTrainFile
                Case "Deu-LA1-ELL_20091201-120000-LKG", _
                     "Deu-LA1-ENG_20091201-120000-LKG", _
                     "Deu-LA1-ITA_20091201-120000-LKG", _
                     "Deu-LA1-SPA_20091201-120000-LKG", _
                     "Deu-LA1-TUR_20091201-120000-LKG"
                    If Not mTargetGroup.ISOLang.IsGerman Then
                        For i = 1 To 2
                            If mLang(i).ISOLang.IsGerman And String.IsNullOrEmpty(mstrSpecialChar(i)) Then
                                mstrSpecialChar(i) = "äöüß"
                            End If
                        Next
                    End If
            End Select
        End If

        ' An access type that is still Empty after loading becomes Read.
        If meintAccessType = menuAccessType.Empty Then
            meintAccessType = menuAccessType.Read
        End If

        ' Cleared last, so that the columns, entries and settings changed above do not count as
        ' modifications.
        mblnModified = False

    End Sub


    Private Sub LoadFileEndConvertTheo()
        Dim drVoc As DataRow
        Dim vVE As clsVEntry
        Dim i As Integer
        Dim vISOLang As clsISOLang
        Dim blnMediaChanged As Boolean
        Dim vintLin As Integer
        Dim vVLin As clsVLin
        Dim vVAddType As clsVAddType
        Dim vintElem As Integer
        Dim vVMeds As clsVMeds

        ' Only the language of side 1 is checked. Modern Greek becomes old Greek, modern Hebrew
        ' becomes old Hebrew, and any other language leaves the data unchanged.
        If Lang(1).ISOLang.IsModernGreek Then
            vISOLang = clsISOLang.OldGreek

        ElseIf Lang(1).ISOLang.IsModernHebrew Then
            vISOLang = clsISOLang.OldHebrew

        Else
            Exit Sub

        End If

        ' A new language object replaces the old one and keeps its caption. Media collections 0 to
        ' 4 of side 1 are switched to the same language.
        mLang(1) = New clsLanguage(mLang(1).Caption, vISOLang)
        For i = 0 To 4
            mUseMediaColls(i, 1) = vISOLang
        Next

        For Each drVoc In mdtabVoc.Rows
            ' Parses the side-1 text of each row so that its lines and media can be edited.
            vVE = New clsVEntry(1, VEntry(1, drVoc), False, _
                 False, False, False, Nothing, -1, False, "")

            blnMediaChanged = False
            For vintLin = 0 To vVE.mintNVLin - 1
                vVLin = vVE.mVLin(vintLin)
                ' Uses Or rather than OrElse, so the conversion runs on every media list even
                ' after an earlier one has already changed.
                blnMediaChanged = blnMediaChanged Or LoadFileEndConvertTheoMed(vVLin.mVMeds, vISOLang)

                If Not vVLin.mVAdds Is Nothing Then
                    If vVLin.mVAdds.HasInf Then
                        vVAddType = vVLin.mVAdds.mType(genuAT.Inf)

                        For vintElem = 0 To vVAddType.mintNElem - 1
                            vVMeds = vVAddType.mElem(vintElem).mVMeds
                            blnMediaChanged = blnMediaChanged Or LoadFileEndConvertTheoMed(vVMeds, vISOLang)
                        Next
                    End If
                End If

            Next

            ' Only entries with changed audio text are serialized again; all other rows keep the
            ' string they had stored.
            If blnMediaChanged Then
                VEntry(1, drVoc) = vVE.ToStringV(False)
            End If

        Next

    End Sub

    ''' <summary>
    ''' Converts the audio texts of one media list in place, element by element. Returns True if at
    ''' least one element was rewritten, and False if there is no audio or every text is empty.
    ''' </summary>
    Private Function LoadFileEndConvertTheoMed(ByVal vVMeds As clsVMeds, _
                                               ByVal vISOLang As clsISOLang) As Boolean

        Dim i As Integer
        Dim vVMedType As clsVMedType
        Dim vVMedElem As clsVMedElem
        Dim strText As String

        If Not vVMeds.HasAud Then
            Exit Function

        End If

        vVMedType = vVMeds.mType(genuMT.Aud)
        For i = 0 To vVMedType.mintNElem - 1
            vVMedElem = vVMedType.mElem(i)
            If String.IsNullOrEmpty(vVMedElem.mstrText) Then Continue For
            strText = vVMedElem.mstrText

            ' The bracket tags are replaced before the font conversion, so the converters receive
            ' plain brackets.
            strText = SReplace(strText, "[H61]", "[", False)
            strText = SReplace(strText, "[H63]", "]", False)

            ' Hebrew text goes through a correction pass before the Unicode mapping. Any other
            ' language calls UnexpectedCase and leaves the element unchanged, without marking it
            ' as changed.
            If vISOLang.IsOldHebrew Then
                strText = clsMediaColl.CorrectOldHebrewBWHEB(strText)
                strText = clsTheoFonts.UnicodeOfBwHeb(strText, True)
            ElseIf vISOLang.IsOldGreek Then
                strText = clsTheoFonts.UnicodeOfBwGrk(strText, True)
            Else
                UnexpectedCase("")
                Continue For

            End If
            vVMedElem.mstrText = strText
            ' Assigning to the function name sets the return value but does not leave the loop, so
            ' the remaining elements are still converted.
            LoadFileEndConvertTheoMed = True
        Next

    End Function

    ''' <summary>
    ''' Makes the named ID column of a table auto-increment. A table or column name that does not
    ''' exist throws, and the caller's Try catches it.
    ''' </summary>
    Private Sub LoadFileEndTreatTable(ByVal vstrTableName As String, _
     ByVal vstrIDColumn As String)

        Dim vDCol As DataColumn
        With mdset
            vDCol = .Tables(vstrTableName).Columns(vstrIDColumn)
            ' A column that is already auto-increment keeps its seed and step. Otherwise it gets
            ' seed 1, step 1 and a uniqueness constraint.
            If Not vDCol.AutoIncrement Then
                With vDCol
                    .AutoIncrement = True
                    .AutoIncrementSeed = 1
                    .AutoIncrementStep = 1
                    .Unique = True
                End With
            End If
        End With

    End Sub


    ''' <summary>
    ''' Splits the full path with PathOf, FolderOfPath and FileOf and forwards it to the private
    ''' overload. A Nothing user is passed on as Nothing.
    ''' </summary>
    Friend Sub SaveFile(ByVal veintLocation As clsFile.menuLocation, _
     ByVal vstrVFPathFile As String, ByVal vUser As clsUser, Optional ByVal vblnOverrideWriteAccessDenial As Boolean = False, _
        Optional ByVal vblnRemoveWikiRefs As Boolean = False)

        If vUser Is Nothing Then
            SaveFile(PathOf(vstrVFPathFile), FolderOfPath(PathOf(vstrVFPathFile)), FileOf(vstrVFPathFile), _
             veintLocation, Nothing, vblnOverrideWriteAccessDenial, vblnRemoveWikiRefs)
        Else
            SaveFile(PathOf(vstrVFPathFile), FolderOfPath(PathOf(vstrVFPathFile)), FileOf(vstrVFPathFile), _
             veintLocation, vUser, vblnOverrideWriteAccessDenial, vblnRemoveWikiRefs)
        End If

    End Sub
    Private Sub SaveFile(ByVal vstrVFPath As String, _
     ByVal vstrVFFolder As String, ByVal vstrVFFile As String, ByVal veintVFLocation As clsFile.menuLocation, _
     ByVal vUser As clsUser, Optional ByVal vblnOverrideWriteAccessDenial As Boolean = False, _
        Optional ByVal vblnRemoveWikiRefs As Boolean = False)

        Try

            ' The version fields are set before SaveSty and SaveProp run. The stamped version
            ' 40050 is above both thresholds tested in LoadFileEnd (30903 and 40028).
            CalcNVoc()
            mintReqVersion = mintREQ_VERSION
            mintFileVersion = 40050


            SaveSty()
            SaveProp(vstrVFPath, vstrVFFolder, vstrVFFile, veintVFLocation, vUser, mintREQ_VERSION, vblnRemoveWikiRefs)


            Dim blnOverwrite As Boolean
            Dim strPathFile As String
            Dim blnExists As Boolean
            Dim blnIBF As Boolean

            strPathFile = PathAndFile(vstrVFPath, vstrVFFile)
            blnExists = FileExists(strPathFile)

            ' blnIBF is True only when this instance holds write access to exactly this path. The
            ' paths are compared in upper case, so "C:\V\a.vok" matches "c:\v\A.VOK".
            If Not HasWriteAccess() OrElse UCase(mstrWriteAccessPathFile) <> UCase(strPathFile) Then
                blnIBF = False
            Else
                blnIBF = True
            End If

            blnOverwrite = blnIBF
            ' Write access held on the target file is released before writing. Afterwards it is
            ' taken again with the same location and override flag.
            If blnOverwrite Then
                SetReadAccess()
            End If

            ' The XML goes to SavePathFile of clsSecureSave rather than straight to strPathFile.
            ' WriteSchema stores the schema in the file, so a reader can use ReadSchema, as
            ' FromBase64 does.
            Dim vobjSecureSave As New clsSecureSave(strPathFile)
            Try
                mdset.WriteXml(vobjSecureSave.SavePathFile, XmlWriteMode.WriteSchema)

            Catch ex As Exception
                ' A write exception is handed to the secure-save object instead of being rethrown,
                ' and FinishAndDispose(False) runs in both cases.
                vobjSecureSave.Exception(ex)

            Finally

            End Try
            vobjSecureSave.FinishAndDispose(False)

            If blnOverwrite Then
                SetWriteAccess(veintVFLocation, strPathFile, vblnOverrideWriteAccessDenial)
            End If
            ' Any failure before this point is shown with ErrorMsg and leaves mblnModified
            ' unchanged, so the data still counts as modified.
            mblnModified = False
        Catch ex As Exception
            ' Reports the failure at high level, naming the target path.
            ErrorMsg(genuErrorLevel.High, ex, PathAndFile(vstrVFPath, vstrVFFile))
        End Try
    End Sub

    ''' <summary>
    ''' Prepares mdset in the same way as SaveFile and returns its XML with schema, gzip-compressed
    ''' and Base64-encoded. Any failure returns Nothing.
    ''' </summary>
    Friend Function ToBase64(ByVal vAct As clsAct) As String
        '
        '** store values in vVB in mdset
        Dim vObjMemStr As MemoryStream = Nothing
        Dim vobjGZStr As Compression.GZipStream = Nothing
        Dim vbytGZip() As Byte = Nothing


        Try

            CalcNVoc()
            mintReqVersion = mintREQ_VERSION
            mintFileVersion = 40050

            SaveSty()
            SaveProp(PathOf(vAct.PathFile), vAct.mstrFolder, vAct.FileAndSuffix, vAct.meintLocation, vAct.mParentUser, mintREQ_VERSION, False)


            vObjMemStr = New MemoryStream

            ' The True argument keeps the MemoryStream open when the GZip stream is closed.
            vobjGZStr = New IO.Compression.GZipStream(vObjMemStr, Compression.CompressionMode.Compress, True)

            mdset.WriteXml(vobjGZStr, XmlWriteMode.WriteSchema)
            vobjGZStr.Close()
            ' The bytes are read only after the GZip stream has closed, because the compressor
            ' writes its final block on close.
            vbytGZip = vObjMemStr.ToArray

        Catch ex As Exception
            ' Partial output is thrown away, so the caller gets either a complete string or
            ' Nothing.
            vbytGZip = Nothing
        Finally
            SecureClose(vobjGZStr, vObjMemStr)
        End Try
        If vbytGZip Is Nothing Then Return Nothing

        Return Base64OfByteArray(vbytGZip)
    End Function
    ''' <summary>
    ''' Reverses ToBase64: decodes, decompresses, reads the XML into a new mdset and finishes with
    ''' LoadFileEnd1. Returns genuVFOpenError.Other if decoding, decompression or reading fails.
    ''' </summary>
    Friend Function FromBase64(ByVal vstrBase64 As String, _
     ByVal veintVersion As genuVersion, ByVal vstrVFPath As String, ByVal vstrVFFolder As String, ByVal vstrVFFile As String, _
     ByVal veintVFLocation As clsFile.menuLocation, ByVal vUser As clsUser, ByVal vblnShowErrorMsg As Boolean, _
     ByVal vblnShowFontMissingMsg As Boolean) As genuVFOpenError

        '
        '** store values in vVB in mdset
        Dim vObjMemStrIn As MemoryStream = Nothing
        Dim vobjGZStr As IO.Compression.GZipStream = Nothing
        Dim vObjMemStrOut As MemoryStream = Nothing
        Dim vbytGZip() As Byte = Nothing
        Dim vintErrOut As genuVFOpenError

        Try
            ' A string that does not decode returns Other before mdset is touched.
            vbytGZip = ByteArrayOfBase64(vstrBase64, True)

            If vbytGZip Is Nothing Then
                Return genuVFOpenError.Other
            End If

            ' An upper bound of 21999 gives 22000 bytes, which matches the count passed to Read.
            Dim vbytBuffer(21999) As Byte
            Dim vintReadCount As Integer

            '*** Don't use the DataTable.ReadXml providing a file name directly, as the .Net 1.1 runtime leaks file handles by doing that
            vintErrOut = genuVFOpenError.Other
            vObjMemStrIn = New MemoryStream(vbytGZip, False)
            vObjMemStrIn.Position = 0
            vobjGZStr = New IO.Compression.GZipStream(vObjMemStrIn, Compression.CompressionMode.Decompress)

            '**
            vObjMemStrOut = New MemoryStream

            ' Read may return fewer bytes than requested, so reading continues until it returns 0.
            Do
                vintReadCount = vobjGZStr.Read(vbytBuffer, 0, 22000)
                If vintReadCount > 0 Then
                    vObjMemStrOut.Write(vbytBuffer, 0, vintReadCount)
                End If
            Loop While vintReadCount <> 0

            ' Rewinds the output stream after writing; otherwise ReadXml would start at its end.
            vObjMemStrOut.Position = 0
            ' A fresh DataSet replaces the old one, so tables from earlier data do not mix with
            ' the data being read.
            mdset = New DataSet(mstrDATA_SET_NAME)
            mdset.ReadXml(vObjMemStrOut, XmlReadMode.ReadSchema)
            vintErrOut = LoadFileEnd1(veintVersion, vstrVFPath, vstrVFFolder, vstrVFFile, veintVFLocation, vUser, _
             vblnShowErrorMsg, vblnShowFontMissingMsg)

        Catch ex As Exception
            ' Any exception in decoding, decompression or loading shows this message and returns
            ' Other.
            MsgBoxWithProgramTitle(Tx(Ty("Fehler{{error}} beim Einlesen der V+datei ~1!§07647§"), _
             New String() {PathAndFile(vstrVFPath, vstrVFFile)}), _
             MsgBoxStyle.OkOnly)
            vintErrOut = genuVFOpenError.Other

        Finally
            SecureClose(vobjGZStr, vObjMemStrIn)
        End Try
        Return vintErrOut


    End Function

    ''' <summary>
    ''' Adds the property table with string key and value columns, but only if it is missing.
    ''' mdtabProp is assigned only when the table is created here.
    ''' </summary>
    Private Sub CreateTableProp()
        'new table "VProperty"
        Dim vdtabProp As DataTable
        With mdset
            If Not .Tables.Contains(mstrTABLE_PROP) Then
                vdtabProp = New DataTable(mstrTABLE_PROP)
                With vdtabProp
                    With .Columns
                        .Add(mstrCOL_STR_PROP_KEY, Type.GetType("System.String"))
                        .Add(mstrCOL_STR_PROP_VALUE, Type.GetType("System.String"))
                    End With
                End With
                .Tables.Add(vdtabProp)
                mdtabProp = vdtabProp
            End If
        End With
    End Sub

    ''' <summary>
    ''' Runs UnicodeLin on every element text of add types 0 to 4. The text is passed ByRef, so each
    ''' one is rewritten in place.
    ''' </summary>
    Private Sub UnicodeAdds(ByVal vVAdds As clsVAdds)
        Dim tVAT As clsVAddType
        Dim intAType As Integer

        For intAType = 0 To 4
            tVAT = vVAdds.mType(intAType)
            If tVAT.mintNElem > 0 Then
                Dim e As Integer
                For e = 0 To tVAT.mintNElem - 1
                    'aus text
                    UnicodeLin(tVAT.mElem(e).mstrText)
                Next
            End If
        Next

    End Sub
    ''' <summary>
    ''' Finds "[sty ...-n]" tags, removes the "-n" part from each tag, and passes the text that
    ''' follows to UnicodeText with n. For example, "[sty A-65]xy" becomes "[sty A]" followed by
    ''' UnicodeText(65, "xy").
    ''' </summary>
    Private Sub UnicodeLin(ByRef rstrText As String)
        Dim vstrTag As String
        Dim intP1 As Integer
        Dim intP2 As Integer
        Dim intP3 As Integer
        Dim intP4 As Integer
        Dim blnFound As Boolean
        Dim vStr As System.Text.StringBuilder
        Dim intLastCharColor As Integer
        Dim intPos2 As Integer

        vstrTag = clsSty.TagOfStandardStyle
        intP1 = 0
        blnFound = False
        ' First pass: looks for any "[sty " tag that has a "-" before its closing "]". If there is
        ' none, the text is left unchanged.
        Do
            intP1 = InStr(intP1 + 1, rstrText, "[sty ")
            If intP1 > 0 Then
                intP2 = InStr(intP1 + "[sty ".Length, rstrText, "]")
                If intP2 > 0 Then
                    intP3 = InStr(intP1 + "[sty ".Length, rstrText, "-")
                    If intP3 > 0 And intP3 < intP2 Then
                        blnFound = True

                        Exit Do
                    End If
                End If
            End If
        Loop While intP1 <> 0

        If blnFound Then
            'alles in eine koordinanten auflösen
            'unicode startet bei 256 bei koord=0

            vStr = New Text.StringBuilder(rstrText.Length)
            intLastCharColor = 0

            'aus Intabulatur

            intP1 = 1
            Do
                intP2 = InStr(intP1, rstrText, "[")
                If intP2 = 0 Then
                    intP2 = rstrText.Length + 1
                End If
                ' Text between tags is copied as it is while the current value is 0; otherwise it
                ' goes through UnicodeText.
                If intP2 > intP1 Then
                    'Andernfalls alles bis intp2(="[") anhängen
                    If intLastCharColor = 0 Then
                        'gibt noch keine Farbe, jedenfalls keine bis Voksuchdatei, die ja nach unicode gewählt wird
                        vStr.Append(Mid(rstrText, intP1, intP2 - intP1))
                    Else
                        vStr.Append(UnicodeText(intLastCharColor, Mid(rstrText, intP1, intP2 - intP1)))
                    End If
                End If
                If intP2 <= rstrText.Length Then
                    intP3 = InStr(intP2, rstrText, "]")
                    If intP3 = 0 Then
                        intP3 = rstrText.Length + 1
                    End If
                    ' In a "[sty " tag, the first "-" after the "[" counts only if it lies before
                    ' that tag's "]".
                    If StrContainsAt(rstrText, intP2, "[sty ", True, 0) Then
                        intPos2 = InStr(intP2, rstrText, "-")
                        If intPos2 > 0 And intPos2 < intP3 Then
                            intP4 = intPos2 + "-".Length
                            ' CInt throws on anything that is not a number between "-" and "]".
                            ' Values above 255 fall back to 0, so the text that follows is copied
                            ' unchanged.
                            intLastCharColor = CInt(Mid(rstrText, intP4, intP3 - intP4))
                            If intLastCharColor > 255 Then
                                intLastCharColor = 0
                            End If
                            'alts von Intabel übernehmen

                            vStr.Append(Mid(rstrText, intP2, intPos2 - intP2))
                            'neue Koordinate einsetzen
                            vStr.Append("]")
                        Else
                            'falls Detailstyle ganz fehlt
                            intLastCharColor = 0
                            ' A "[sty " tag without "-" resets the value to 0 and is copied whole,
                            ' including its "]".
                            vStr.Append(Mid(rstrText, intP2, intP3 - intP2 + 1))
                        End If
                    Else
                        ' Other tags are copied word for word. An unclosed "[" copies everything
                        ' up to the end of the text.
                        vStr.Append(Mid(rstrText, intP2, intP3 - intP2 + 1))
                    End If
                    ' The next text segment starts right after the "]".
                    intP1 = intP3 + "]".Length
                End If

            Loop While intP2 < rstrText.Length

            rstrText = vStr.ToString

            'falls unicode mit standard style beginnt, kann er dort weggelassen werden
            If StrBeginsWith(rstrText, vstrTag, True) Then
                ' Removes the standard-style tag when the result starts with it.
                rstrText = Mid(rstrText, vstrTag.Length + 1)
            End If
        End If

    End Sub

End Class
