' Converts a vocabulary table into a derived variant in which the add-info elements (type 3 of
' each line's mVAdds) take the place of a language's text. Both conversion routines follow the
' same steps. They snapshot which entry IDs exist and keep only entries that are both selected and
' present. Each such row is parsed into clsVEntry objects, edited, and written back with
' ToStringV. Finally, rows that existed before but were not kept are removed and the counts are
' recalculated. SwapAddInf does the per-line exchange of text and media for both routines, and
' everything works on the class's shared style, language, media, train-file and edit-message
' fields.
Option Strict Off
Option Explicit On

Imports System.Runtime.InteropServices
Imports System.Text
Imports VB = Microsoft.VisualBasic

Partial Friend Class clsVF

    ''' <summary>
    ''' Returns vLang1 when vLang2's ISOLang matches a valid ISOLang of vFolder, or else when
    ''' vLang2's caption equals the folder caption. Otherwise it returns vLang2. For example, if
    ''' vLang2 has no ISOLang but its caption equals vFolder's caption, vLang1 is returned. vLang2
    ''' and vFolder are both dereferenced, so neither may be Nothing.
    ''' </summary>
    Friend Shared Function InferTargetGroup(ByVal vLang1 As clsLanguage, ByVal vLang2 As clsLanguage, ByVal vFolder As clsLanguage) As clsLanguage

        With vLang2

            'À First check ISOLangs
            '===============================
            If .ISOLang IsNot Nothing Then
                ' HasValidISOLang is tested first, so IsEqual is only reached for a folder ISOLang
                ' that passes that check.
                If vFolder.HasValidISOLang AndAlso vFolder.ISOLang.IsEqual(.ISOLang, True) Then
                    Return vLang1
                End If
            End If

            'À Then check captions
            '===============================
            If .Caption = vFolder.Caption Then
                Return vLang1
            End If

            Return vLang2
        End With

    End Function

    ''' <summary>
    ''' Indexed access to the clsISOLang stored for each media type and language in mUseMediaColls.
    ''' No range or null checks are made here.
    ''' </summary>
    Friend Property UseMediaColls(ByVal veintMT As genuMT, ByVal vintLang As Integer) As clsISOLang
        Get
            UseMediaColls = mUseMediaColls(veintMT, vintLang)
        End Get
        Set(ByVal value As clsISOLang)
            mUseMediaColls(veintMT, vintLang) = value
        End Set
    End Property

    ''' <summary>
    ''' Builds a lookup in which index n is True when a row with ID n exists in mdtabVoc. Callers
    ''' index it by row ID, so its length bounds the IDs they may test.
    ''' </summary>
    Friend Function EntryExistsArray() As Boolean()

        Dim rowVoc As DataRow
        Dim intNr As Integer
        Dim blnEntryExists() As Boolean

        'À Look for unused Nrs
        '================================
        ReDim blnEntryExists(mintVocIDMax)

        For Each rowVoc In mdtabVoc.Rows

            intNr = ObjInt(rowVoc(mstrCOL_INT_ID), 0, 0)
            ' An ID above the current maximum raises mintVocIDMax itself, a side effect the
            ' callers see. It also grows the array to 1.5 times the new maximum while keeping
            ' earlier flags. Example: with a maximum of 10 and a row ID of 20, the maximum becomes
            ' 20 and the upper bound becomes 30.
            If intNr > mintVocIDMax Then
                mintVocIDMax = intNr
                ReDim Preserve blnEntryExists(CInt(mintVocIDMax * 1.5))
            End If
            blnEntryExists(intNr) = True
        Next

        EntryExistsArray = blnEntryExists

    End Function

    ''' <summary>
    ''' Makes the first add-info of each selected line the line's language 1 text and moves the old
    ''' text into that add-info. It then treats extra add-infs and lines or entries without add-info
    ''' as vOpt requests. Default styles are swapped to match, the train file name is extended, and
    ''' an edit warning naming the source and destination files is stored. Language 2 text is not
    ''' touched.
    ''' </summary>
    Friend Sub SwapAddInfToLang1(ByVal vOpt As clsExportSwapOpt, ByVal vstrTrainFileAddOn As String, ByVal vstrSourceFileBase As String, ByVal vstrDestFileBase As String, ByVal vSelection As clsSelection)

        'À Save Old EntryExists-Array
        '================================
        Dim blnEntryExistsOld As Boolean() = EntryExistsArray()
        ' The new flags become True only for selected IDs that already exist, so the loop below
        ' edits only those entries.
        Dim blnEntryExistsNew() As Boolean = SwapAddInfCalcEntryExistsNew(blnEntryExistsOld, vSelection)

        'À Swap Language 1 and 2
        '================================
        Dim intNewStyLang1 As Integer = mintDefStyWrd(1)
        ' Language 1 words and phrases take the former add-info style, and the add-info style
        ' takes the former word style.
        mintDefStyWrd(1) = mintDefStyAddInf(1)
        mintDefStyPhr(1) = mintDefStyAddInf(1)
        mintDefStyAddInf(1) = intNewStyLang1

        'À Show Warning
        '================================
        mstrTrainFile = mstrTrainFile & vstrTrainFileAddOn
        ' Each Tx call replaces ~1 with the given file base name; the three parts are joined with
        ' line breaks.
        mblnShowEditMessage = True
        mstrEditMessage = Tx(Ty("Warnung: Diese Datei wurde automatisch aus der Datei '~1' erstellt.§08545§"), vstrSourceFileBase) & vbNewLine
        mstrEditMessage = mstrEditMessage & Tx(Ty("Korrekturen und Änderungen sollten daher ausschließlich in der Quelldatei '~1' durchgeführt werden.§08546§"), vstrSourceFileBase) & vbNewLine
        mstrEditMessage = mstrEditMessage & Tx(Ty("Anschließend kann die Datei '~1' mit der Funktion 'V+datei / Exportieren / Varianten herstellen' aktualisiert werden!§08547§"), vstrDestFileBase)

        'À Edit each voc
        '================================
        Dim rowVoc As DataRow
        Dim intNr As Integer
        For Each rowVoc In mdtabVoc.Rows

            intNr = ObjInt(rowVoc(mstrCOL_INT_ID), 0, 0)
            If blnEntryExistsNew(intNr) = False Then Continue For

            ' Only language 1 of the row is parsed. All edits happen on this object and reach the
            ' row only through ToStringV at the end.
            Dim voc As New clsVEntry(1, VEntry(1, rowVoc), False, False, False, False, Nothing, -1, False, "")
            Dim blnAddInfExists As Boolean
            Dim intAI As Integer

            intAI = 0
            blnAddInfExists = False
            ' mintNVLin is read on every pass because lines are deleted and inserted inside the
            ' loop. intAI is advanced by hand only when the current line is kept.
            While intAI < voc.mintNVLin
                Dim vocLin As clsVLin = voc.mVLin(intAI)

                'À Exists at least one Zusatzinformation?
                '================================
                If vocLin.mVAdds.HasInf = False Then

                    'À If set in Option => delete line
                    '================================
                    If vOpt.mintF1LinesWithoutAddInf = 1 Then
                        ' The index is not advanced after a deletion, since the next line moves
                        ' into position intAI.
                        voc.DeleteVLin(intAI)
                        Continue While
                    Else
                        'À else jump to next line
                        '================================
                        intAI = intAI + 1
                        Continue While
                    End If
                End If

                'À Skip Lines if set in Option
                '================================
                If vOpt.mblnPhrTwisted = True And vocLin.IsPhr Then
                    intAI = intAI + 1
                    Continue While
                End If

                ' Set only for lines that reach the swap. An entry whose only add-info sits on
                ' skipped phrase lines therefore counts as having none.
                blnAddInfExists = True

                'À Swap AddInf
                '================================
                SwapAddInf(vocLin)

                Dim vAddInfWrd As clsVAddType
                ' After the swap, element 0 holds the former line text, and elements from 1 up are
                ' the extra add-infs.
                vAddInfWrd = vocLin.mVAdds.mType(3)

                'À Handle several AddInfs
                '================================
                If vAddInfWrd.mintNElem <= 1 Then
                    intAI = intAI + 1
                Else
                    Dim eintType As clsVLin.menuType

                    Select Case vOpt.mintF1MultipleAddInf
                        Case 0
                        Case 1, 2
                            'À Get vLin Type
                            '================================
                            If vOpt.mintF1MultipleAddInf = 1 And vocLin.IsWrd Then
                                eintType = clsVLin.menuType.Normal
                            Else
                                eintType = clsVLin.menuType.Comment
                            End If

                            With vAddInfWrd
                                While .mintNElem > 1
                                    Dim vElem As clsVAddElem
                                    Dim vLinNew As clsVLin

                                    vElem = vAddInfWrd.mElem(1)
                                    intAI = intAI + 1
                                    vLinNew = voc.InsertEmptyLin(vocLin.IsPhr(), intAI, eintType)
                                    vLinNew.mstrSepText = vElem.mstrSepText
                                    vLinNew.mstrText = vElem.mstrText
                                    ' The media set created with the empty line is disposed before
                                    ' a new clsVMeds built from the element's media replaces it.
                                    vLinNew.mVMeds.Dispose()
                                    vLinNew.mVMeds = New clsVMeds(vLinNew, vElem.mVMeds)
                                    vAddInfWrd.DeleteVElem(1)
                                End While
                            End With
                        Case 3
                            'nur die erste Zusatzinformation bleibt
                            While vAddInfWrd.mintNElem > 1
                                vAddInfWrd.DeleteVElem(1)
                            End While
                        Case Else
                            UnexpectedCase("")
                    End Select
                    ' Moves past the last line handled in this branch, whether or not lines were
                    ' inserted.
                    intAI = intAI + 1
                End If
            End While

            'À Handling of Entries without Zusatzinformations
            '================================
            If blnAddInfExists = True Or vOpt.mintF1EntriesWithoutAddInf = 0 Then
                ' The entry is written back if any line was swapped or mintF1EntriesWithoutAddInf
                ' is 0. Otherwise its new flag is cleared, so SwapAddInfRemoveEntries deletes the
                ' row.
                VEntry(1, rowVoc) = voc.ToStringV(False)
            Else
                blnEntryExistsNew(intNr) = False
            End If
        Next

        'À Delete unneccessary Entries
        '================================
        SwapAddInfRemoveEntries(blnEntryExistsOld, blnEntryExistsNew)

    End Sub

    ''' <summary>
    ''' Exchanges a line's text and media with those of its first add-info element and leaves lines
    ''' without elements unchanged. Media are not moved as instances: each side receives a new
    ''' clsVMeds owned by itself and built from the other side's former media.
    ''' </summary>
    Friend Sub SwapAddInf(ByVal vVLin As clsVLin)

        With vVLin.mVAdds.mType(3)
            If .HasElem = False Then Exit Sub

            Dim vAddInf1 As clsVAddElem = .mElem(0)

            'À Swap Text and Media
            '================================
            Dim strText As String
            Dim vMeds As clsVMeds

            strText = vVLin.mstrText
            vMeds = vVLin.mVMeds

            'protect from ClearGaps
            vVLin.ClearGaps()

            'Swap values
            vVLin.mstrText = vAddInf1.mstrText
            ' The line's former media, saved in vMeds before the exchange, feed the element's new
            ' set two lines below.
            vVLin.mVMeds = New clsVMeds(vVLin, vAddInf1.mVMeds)
            vAddInf1.mstrText = strText
            vAddInf1.mVMeds = New clsVMeds(vAddInf1, vMeds)
        End With

    End Sub

    ''' <summary>
    ''' Builds a variant in which language 2 holds language 1's add-infs. For the word part and for
    ''' each phrase number, it gathers the old language 2 lines into one string and removes them.
    ''' Each add-info element of the matching language 1 lines then becomes a new language 2 line.
    ''' The old language 2 text can be reattached as add-info in language 1, language 2 or both.
    ''' Language 2 also takes over language 1's ISO language, font, special characters, IME,
    ''' alignment, media and HAPI settings.
    ''' </summary>
    Friend Sub SwapAddInfToLang2(ByVal vOpt As clsExportSwapOpt, ByVal vstrTrainFileAddOn As String, ByVal vstrSourceFileBase As String, ByVal vstrDestFileBase As String, ByVal vSelection As clsSelection)

        'À Save Old EntryExists-Array
        '================================
        Dim blnEntryExistsOld As Boolean() = EntryExistsArray()
        Dim blnEntryExistsNew As Boolean() = SwapAddInfCalcEntryExistsNew(blnEntryExistsOld, vSelection)

        'À Swap Language 1 and 2
        '================================
        ChangeLanguage(1, vOpt.mstrF2Lang1Capt)
        ChangeLanguage(2, vOpt.mstrF2Lang2Capt)
        ' Language 2 keeps its new caption but takes language 1's ISOLang, since its lines now
        ' come from language 1 add-infs.
        mLang(2) = New clsLanguage(mLang(2).Caption, mLang(1).ISOLang)
        Dim intNewStyLang1 As Integer = mintDefStyWrd(2)
        ' Language 2 words and phrases take the former add-info style, and both add-info styles
        ' take language 2's former word style.
        mintDefStyWrd(2) = mintDefStyAddInf(1)
        mintDefStyPhr(2) = mintDefStyAddInf(1)
        mintDefStyAddInf(1) = intNewStyLang1
        mintDefStyAddInf(2) = intNewStyLang1
        mshoMainCS(2) = mshoMainCS(1)
        mstrSpecialChar(2) = mstrSpecialChar(1)
        mblnImeSupport(2) = mblnImeSupport(1)
        mblnAlignMirror(2) = mblnAlignMirror(1)
        meintAddInfSymbol(1) = meintAddInfSymbol(2)
        mVocCapt(1).meintAddInf = clsVocCapt.menuAddInf.Hide

        Dim eintMT As genuMT
        ' Indices 0 to 4 cover the media types. For each one, language 2 gets a new clsISOLang
        ' built from language 1's setting, and its media sources are filled from language 1's
        ' sources.
        For intMT As Integer = 0 To 4
            eintMT = CType(intMT, genuMT)
            mUseMediaColls(intMT, 2) = New clsISOLang(mUseMediaColls(intMT, 1)(True))
            mMediaSources(2)(eintMT).CopyFrom(mMediaSources(1)(eintMT), False)
        Next

        meintHAPILang(2) = meintHAPILang(1)

        mstrTrainFile = mstrTrainFile & vstrTrainFileAddOn

        'À Show Warning
        '================================
        mblnShowEditMessage = True
        mstrEditMessage = Tx(Ty("Warnung: Diese Datei wurde automatisch aus der Datei '~1' erstellt.§08548§"), vstrSourceFileBase) & vbNewLine
        mstrEditMessage = mstrEditMessage & Tx(Ty("Korrekturen und Änderungen sollten daher ausschließlich in der Quelldatei '~1' durchgeführt werden.§08549§"), vstrSourceFileBase) & vbNewLine
        mstrEditMessage = mstrEditMessage & Tx(Ty("Anschließend kann die Datei '~1' mit der Funktion 'V+datei / Exportieren / Varianten herstellen' aktualisiert werden!§08550§"), vstrDestFileBase)

        'À Change Style Addinf
        '================================
        mStysCommon.StyAdd(clsVP.menuStyAdd.AddInf).FixStyle(clsSty.menuFixStyleType.Color) = True

        'À Edit each voc
        '================================
        Dim rowVoc As DataRow
        Dim intNr As Integer
        For Each rowVoc In mdtabVoc.Rows

            intNr = ObjInt(rowVoc(mstrCOL_INT_ID), 0, 0)
            If blnEntryExistsNew(intNr) = False Then Continue For

            Dim blnAddInfExists As Boolean = False
            ' Both sides of the row are parsed: vocTgt1 supplies the add-infs, and vocTgt2
            ' receives them as lines. Both are written back together below.
            Dim vocTgt1 As New clsVEntry(1, VEntry(1, rowVoc), False, False, False, False, Nothing, -1, False, "") 'target
            Dim vocTgt2 As New clsVEntry(2, VEntry(2, rowVoc), False, False, False, False, Nothing, -1, False, "")    'target
            Dim intPhrMaxLang1 As Integer
            Dim intPhrMaxLang2 As Integer

            intPhrMaxLang1 = 0
            intPhrMaxLang2 = 0

            intPhrMaxLang1 = vocTgt1.PhrNumMax
            intPhrMaxLang2 = vocTgt2.PhrNumMax

            ' Index 0 stands for the word lines, and each higher index stands for the phrase lines
            ' with that Num. The range reaches the highest phrase number of either language.
            For intIdx As Integer = 0 To modCommonVar.MaxInt(intPhrMaxLang1, intPhrMaxLang2)

                'À Get whole Tgt2 AddInfs OLD
                '================================
                Dim strTgt2OldAddInf As New StringBuilder
                Dim vLinTgt2 As clsVLin
                Dim intVLinTgt2IdxMin As Integer = -1
                Dim intVLinTgt2IdxMax As Integer = -1

                For intVLin As Integer = 0 To vocTgt2.mintNVLin - 1
                    vLinTgt2 = vocTgt2.mVLin(intVLin)
                    ' Word lines belong only to index 0 and phrase lines only to their own Num.
                    ' The first and last matching positions are kept for the deletion and
                    ' insertion below.
                    If vLinTgt2.IsWrd And intIdx > 0 Then Continue For
                    If vLinTgt2.IsPhr And intIdx <> vLinTgt2.Num Then Continue For

                    If intVLinTgt2IdxMin < 0 Then intVLinTgt2IdxMin = intVLin
                    intVLinTgt2IdxMax = intVLin

                    Dim vstrSepText As String = vLinTgt2.mstrSepText
                    ' Separators are turned into plain text so the old lines fit in one add-info
                    ' string. For example, lines "a" and "b" with separator "[par]" give "a", the
                    ' ValidStyMain(0) tag, "; ", then "b".
                    vstrSepText = SReplace(vstrSepText, "[par]", "; ", False)
                    vstrSepText = SReplace(vstrSepText, "[tab]", " - ", False)

                    'if at least one line before => add separator char
                    If strTgt2OldAddInf.Length > 0 Then
                        strTgt2OldAddInf.Append(StysCommon.ValidStyMain(0).Tag & vstrSepText)
                    End If
                    strTgt2OldAddInf.Append(vLinTgt2.mstrText)
                Next

                'À Delete old TgtLinTgt2New
                '================================
                While intVLinTgt2IdxMax >= 0 And intVLinTgt2IdxMax >= intVLinTgt2IdxMin
                    vocTgt2.DeleteVLin(intVLinTgt2IdxMax)
                    intVLinTgt2IdxMax = intVLinTgt2IdxMax - 1
                End While

                'À Create new Lines vocTgt2
                '================================
                Dim vAddInf2New As clsVAddType
                Dim vValAddInfElem2New As clsVAddElem
                Dim vLinAddInf2New As clsVLin
                Dim intVLinLang1IdxMin As Integer = -1
                Dim intVLinLang1IdxMax As Integer = -1
                Dim blnTgt2LinInserted As Boolean = False

                For intVLin As Integer = 0 To vocTgt1.mintNVLin - 1
                    vLinTgt2 = vocTgt1.mVLin(intVLin)
                    If vLinTgt2.IsWrd And intIdx > 0 Then Continue For
                    If vLinTgt2.IsPhr And intIdx <> vLinTgt2.Num Then Continue For

                    If intVLinLang1IdxMin < 0 Then intVLinLang1IdxMin = intVLin
                    intVLinLang1IdxMax = intVLin

                    ' With mblnPhrTwisted, a phrase line first swaps its text with its first
                    ' add-info, so the former phrase text is the first element moved to language
                    ' 2.
                    If vOpt.mblnPhrTwisted = True And vLinTgt2.IsPhr Then
                        SwapAddInf(vLinTgt2)
                    End If

                    vAddInf2New = vLinTgt2.mVAdds.mType(3)
                    Dim blnFirstElem As Boolean = True
                    ' Elements are consumed from position 0 until none remain, or until option 0
                    ' stops after the first. Option 3 deletes each later element without creating
                    ' a line.
                    While Not vAddInf2New.HasElem = False
                        blnAddInfExists = True

                        'À Skip data if deleting by option
                        '================================
                        If blnFirstElem = False Then
                            Select Case vOpt.mintF2MultipleAddInf
                                Case 0
                                    Exit While
                                Case 1, 2
                                    'in the rest of the while loop
                                Case 3
                                    vAddInf2New.DeleteVElem(0)
                                    Continue While
                                Case Else
                                    UnexpectedCase("")
                            End Select
                        End If

                        vValAddInfElem2New = vAddInf2New.mElem(0)

                        'À Get vLin Type
                        '================================
                        Dim eintType As clsVLin.menuType
                        ' The first element, and with option 1 every element of a word line,
                        ' becomes a normal line; all others become comment lines.
                        If blnFirstElem Or (vLinTgt2.IsWrd And vOpt.mintF2MultipleAddInf = 1) Then
                            eintType = clsVLin.menuType.Normal
                        Else
                            eintType = clsVLin.menuType.Comment
                        End If

                        'À Inherit Separation from baseLine
                        '================================
                        Dim strNewSepText As String = IIfStr(blnFirstElem, vLinTgt2.mstrSepText, vValAddInfElem2New.mstrSepText)

                        If intVLinTgt2IdxMax >= 0 Then
                            intVLinTgt2IdxMax = intVLinTgt2IdxMax + 1
                        Else
                            ' With no earlier position, a word element is inserted at the top
                            ' without a separator, and a phrase element is appended at the end of
                            ' vocTgt2.
                            If intIdx = 0 Then
                                intVLinTgt2IdxMax = 0
                                strNewSepText = ""
                            Else
                                intVLinTgt2IdxMax = vocTgt2.mintNVLin
                            End If
                        End If

                        ' The first argument marks the new line as a phrase line for every index
                        ' above 0.
                        vLinAddInf2New = vocTgt2.InsertEmptyLin((intIdx > 0), intVLinTgt2IdxMax, eintType)
                        blnTgt2LinInserted = True
                        vLinAddInf2New.mstrSepText = strNewSepText
                        vLinAddInf2New.mstrText = vValAddInfElem2New.mstrText
                        vLinAddInf2New.mVMeds.Dispose()
                        vLinAddInf2New.mVMeds = New clsVMeds(vLinAddInf2New, vValAddInfElem2New.mVMeds)

                        vAddInf2New.DeleteVElem(0)
                        blnFirstElem = False
                    End While

                    ' If elements remain, which happens with option 0, the new first element loses
                    ' its separator because it now leads.
                    If vAddInf2New.HasElem Then
                        vAddInf2New.mElem(0).mstrSepText = ""
                    End If
                Next

                'À Add baseVLin as AddInfs to Lang2
                '================================
                If strTgt2OldAddInf.Length <> 0 Then

                    ' mintF2Lang2Dest 1 puts the old language 2 text into language 1, 2 puts it
                    ' into language 2, and 3 puts it into both. It is added as a new element on
                    ' the last matching line, with separator [par] unless it is the only element.
                    If vOpt.mintF2Lang2Dest = 1 Or vOpt.mintF2Lang2Dest = 3 Then
                        'In Lang1
                        If intVLinLang1IdxMax >= 0 Then
                            Dim vLinLang1 As clsVLin = vocTgt1.mVLin(intVLinLang1IdxMax)
                            Dim vAddInfLang1 As clsVAddType = vLinLang1.mVAdds.mType(3)
                            Dim vValAddInfElemLang1 As clsVAddElem = vAddInfLang1.AddElem(strTgt2OldAddInf.ToString, False)
                            vValAddInfElemLang1.mstrSepText = IIfStr(vAddInfLang1.mintNElem = 1, "", "[par]")
                        End If
                    End If

                    If vOpt.mintF2Lang2Dest = 2 Or vOpt.mintF2Lang2Dest = 3 Then
                        'in Lang2
                        If Not blnTgt2LinInserted Then
                            intVLinTgt2IdxMax = intVLinTgt2IdxMin
                            vocTgt2.InsertEmptyLin((intIdx > 0), intVLinTgt2IdxMax, clsVLin.menuType.Normal)
                        End If
                        If intVLinTgt2IdxMax >= 0 Then
                            Dim vLinTgt2Last As clsVLin = vocTgt2.mVLin(intVLinTgt2IdxMax)
                            Dim vAddInfTgt2Last As clsVAddType = vLinTgt2Last.mVAdds.mType(3)
                            Dim vValAddInfElemTgt2Last As clsVAddElem = vAddInfTgt2Last.AddElem(strTgt2OldAddInf.ToString, False)
                            vValAddInfElemTgt2Last.mstrSepText = IIfStr(vAddInfTgt2Last.mintNElem = 1, "", "[par]")
                        End If
                    End If

                End If

            Next

            ' Both languages are written back if any add-info was found or
            ' mintF2EntriesWithoutAddInf is 0. Otherwise the flag is cleared so the row is removed
            ' later.
            If blnAddInfExists = True Or vOpt.mintF2EntriesWithoutAddInf = 0 Then
                VEntry(1, rowVoc) = vocTgt1.ToStringV(False)
                VEntry(2, rowVoc) = vocTgt2.ToStringV(False)
            Else
                blnEntryExistsNew(intNr) = False
            End If
        Next

        'À Delete unneccessary Entries
        '================================
        SwapAddInfRemoveEntries(blnEntryExistsOld, blnEntryExistsNew)

    End Sub

    ''' <summary>
    ''' Returns flags of the same length as the old array. An ID is flagged only when it is read
    ''' from vSelection (items 1 to Count), does not exceed the freshly recalculated mintVocIDMax,
    ''' and is flagged in the old array.
    ''' </summary>
    Private Function SwapAddInfCalcEntryExistsNew(ByVal vblnEntryExistsOld() As Boolean, ByVal vSelection As clsSelection) As Boolean()

        'À Get VocIDMax
        '================================
        CalcVocIDMax()

        'À Prepare new array
        Dim blnEntryExistsNew(vblnEntryExistsOld.Length - 1) As Boolean

        'À Enable Entries in Selection
        '================================
        For intSelIdx As Integer = 1 To vSelection.Count

            'À Evaluate next Selection
            '================================
            Dim intVocID As Integer = vSelection.mItem(intSelIdx).mintVocID
            If intVocID > mintVocIDMax Then Continue For

            'À discard Entry if not filled
            '================================
            If vblnEntryExistsOld(intVocID) = False Then Continue For

            'À Mark Entry as existing
            '================================
            blnEntryExistsNew(intVocID) = True
        Next

        SwapAddInfCalcEntryExistsNew = blnEntryExistsNew

    End Function

    ''' <summary>
    ''' Removes each row with an ID from 1 to mintVocIDMax that was flagged before but not after.
    ''' IDs outside the selection were never flagged in the new array, so their rows are removed
    ''' too. Rows are looked up by key with Rows.Find, and the ID maximum and entry count are
    ''' recalculated afterwards.
    ''' </summary>
    Private Sub SwapAddInfRemoveEntries(ByVal vblnEntryExistsOld() As Boolean, ByVal vblnEntryExistsNew() As Boolean)

        For intNr As Integer = 1 To mintVocIDMax
            If vblnEntryExistsOld(intNr) = False Then Continue For
            If vblnEntryExistsNew(intNr) Then Continue For

            Dim rowDel As DataRow = mdtabVoc.Rows.Find(intNr)
            If rowDel IsNot Nothing Then
                mdtabVoc.Rows.Remove(rowDel)
            End If
        Next

        CalcVocIDMax()
        CalcNVoc()

    End Sub

End Class
