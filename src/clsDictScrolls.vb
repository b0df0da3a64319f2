Option Strict On
Option Explicit On

Imports System.IO

Friend Class clsDictScrolls
    ''' <summary>
    ''' Chunk size in characters for reading SGML/LFG files; each read step moves 128 characters
    ''' forward or back.
    ''' </summary>
    Private Const mintREAD_BIT_LENGTH As Integer = 64 * 2

    ''' <summary>
    ''' One-based: ReDim also allocates slot 0, but it is never filled; slots 1 up to
    ''' mintMDictScroll get their objects in ReDimDictScroll.
    ''' </summary>
    Friend mDictScroll() As clsDictScroll
    ''' <summary>
    ''' Number of lines set by the last Create, exposed through Count.
    ''' </summary>
    Private mintNDictScroll As Integer
    ''' <summary>
    ''' Allocated capacity of mDictScroll; ReDimDictScroll only ever grows it.
    ''' </summary>
    Private mintMDictScroll As Integer
    Private mintNScrollLines As Integer

    ''' <summary>
    ''' Current position kept between calls: index entry for VF/XML, file offset for SGML/LFG, key
    ''' for EDict. Create overwrites them only when given a position, and CopyLastPos takes them
    ''' from another instance.
    ''' </summary>
    Private mintCurIndexEntry As Integer
    Private mlngCurReadPos As Long
    Private mintCurReadLength As Long
    Private mstrCurKey As String

    ''' <summary>
    ''' Allocates slot 1 so that one line object exists before CalcScrollLines sizes the array.
    ''' </summary>
    Friend Sub New()
        Call ReDimDictScroll(1)
    End Sub

    ''' <summary>
    ''' Disposes every allocated line object from slot 1 up to the capacity, not only the filled
    ''' ones, then drops the array.
    ''' </summary>
    Friend Sub Dispose()
        Dim intILin As Integer

        For intILin = 1 To mintMDictScroll
            If Not (mDictScroll(intILin) Is Nothing) Then
                Call mDictScroll(intILin).Dispose()
                mDictScroll(intILin) = Nothing
            End If
        Next intILin

        mDictScroll = Nothing
    End Sub

    ''' <summary>
    ''' Takes over the position of another instance, so that a later Create called without a
    ''' position (index entry &lt;= 0, read position &lt; 0 and empty key) continues from where the
    ''' source stood.
    ''' </summary>
    Friend Sub CopyLastPos(ByVal vSource As clsDictScrolls)
        mintCurIndexEntry = vSource.mintCurIndexEntry
        mlngCurReadPos = vSource.mlngCurReadPos
        mintCurReadLength = vSource.mintCurReadLength
        mstrCurKey = vSource.mstrCurKey
    End Sub

    Friend ReadOnly Property Count() As Integer
        Get
            Return mintNDictScroll
        End Get
    End Property

    Private Sub Show(ByVal lst As ListBox, ByVal vintNLin As Integer)
        'Noetig fuer zusaetzliche Anzeigezeilen, die nicht angezeigt werden sollen
        Dim intILin As Integer
        Dim arrLin() As clsDictScroll

        If vintNLin <= 0 Then Exit Sub
        ReDim arrLin(CInt(vintNLin - 1))

        For intILin = 1 To vintNLin
            arrLin(intILin - 1) = mDictScroll(intILin)
        Next intILin

        lst.Items.AddRange(arrLin)
    End Sub

    ''' <summary>
    ''' Creates line objects only for the new slots, so existing lines and their content survive; a
    ''' size at or below the capacity changes nothing.
    ''' </summary>
    Private Sub ReDimDictScroll(ByVal vintNewDim As Integer)
        Dim intILin As Integer

        If vintNewDim > mintMDictScroll Then
            ReDim Preserve mDictScroll(vintNewDim)
            For intILin = mintMDictScroll + 1 To vintNewDim
                mDictScroll(intILin) = New clsDictScroll
            Next
            mintMDictScroll = vintNewDim
        End If
    End Sub

    ''' <summary>
    ''' Fills the lines around the current position and returns the 1-based middle line, the one
    ''' holding the current entry, or -1 when the result has no path or any step fails. With
    ''' vblnCreateLemmaList the font is left alone, the array grows as needed, progress goes to
    ''' frmDict and the ListBox is not filled.
    ''' </summary>
    Friend Function Create(ByVal vDictResult As clsDictResult, ByVal vIndex As clsIndex, ByVal lst As ListBox, ByVal vintLstScrollHeight_Px As Integer, ByVal vintIndexEntry As Integer, ByVal vlngReadPos As Long, ByVal vintReadLength As Integer, ByVal vstrKey As String, Optional ByVal vblnCreateLemmaList As Boolean = False) As Integer
        Dim blnContLoop As Boolean
        Dim intILin As Integer
        Dim intLstITmpEnd As Integer
        Dim intLstIMidAfter As Integer
        Dim strLemma As String = ""

        Try
            ' A position is taken over if any one of its three parts is given; when all are absent
            ' the previous position, possibly copied by CopyLastPos, is reused.
            If vintIndexEntry > 0 Or vlngReadPos >= 0 Or Not String.IsNullOrEmpty(vstrKey) Then
                mintCurIndexEntry = vintIndexEntry
                mlngCurReadPos = vlngReadPos
                mintCurReadLength = vintIndexEntry 'Ueberfluessig
                mstrCurKey = vstrKey
            End If

            'Variablen ========================================================
            If vDictResult Is Nothing OrElse vDictResult.mstrPath = "" Then Return -1

            If vblnCreateLemmaList Then
                mintNScrollLines = 1
            Else
                ' Charset choice: entry 0 is used when it differs from both language entries,
                ' otherwise the entry of the vocabulary language clamped to 1 or 2; e.g. charsets
                ' (0, 0, 5) with language 2 give 5.
                Dim shoCharSet As Short
                Dim strFontName As String
                Dim sngSize As Single
                Dim ISOType As clsISOLang

                'Ermittle CharSet aus vDictResult
                If vDictResult.mshoVocCharSet(0) <> vDictResult.mshoVocCharSet(1) And vDictResult.mshoVocCharSet(0) <> vDictResult.mshoVocCharSet(2) Then
                    shoCharSet = vDictResult.mshoVocCharSet(0)
                Else
                    shoCharSet = vDictResult.mshoVocCharSet(MinMaxSho(vDictResult.mshoVocLang, 1, 2))
                End If

                strFontName = "Arial"
                ISOType = Nothing
                ' The ISO language follows the current vocabulary language; a missing language
                ' object leaves it Nothing, which later means left-to-right unless the charset
                ' forces otherwise.
                If vDictResult.mshoVocLang = 2 Then
                    If Not vDictResult.mVocLang2 Is Nothing Then ISOType = vDictResult.mVocLang2.ISOLang
                Else
                    If Not vDictResult.mVocLang1 Is Nothing Then ISOType = vDictResult.mVocLang1.ISOLang
                End If
                sngSize = gLangInfos.SuggestFontSize(ISOType, 8.25!, 1.6!)

                lst.Items.Clear()
                ' The font is replaced only when name (ignoring case), size or charset differ, and
                ' only then are height and line count recalculated, since item height follows the
                ' font; an unchanged font keeps the earlier mintNScrollLines.
                If LCase(lst.Font.Name) <> LCase(strFontName) Or lst.Font.Size <> sngSize Or lst.Font.GdiCharSet <> shoCharSet Then
                    Dim fntOld As Font = lst.Font
                    lst.Font = NewSecureFont(strFontName, sngSize, lst.Font.Style, GraphicsUnit.Point, CByte(shoCharSet))
                    ' The old font is disposed unless it is the shared default font or the
                    ' parent's font, which other controls may still be using.
                    If fntOld IsNot Control.DefaultFont AndAlso (lst.Parent Is Nothing OrElse fntOld IsNot lst.Parent.Font) Then fntOld.Dispose()
                    lst.Height = vintLstScrollHeight_Px
                    lst.Visible = True
                    Call CalcScrollLines(lst)
                End If


                ' These two charset values set right-to-left directly and jump past the language
                ' check.
                Select Case shoCharSet
                    Case 176 + 1, 176 + 2 : lst.RightToLeft = RightToLeft.Yes : GoTo WeiterMitI
                End Select

                If ISOType IsNot Nothing AndAlso ISOType.IsRightToLeft Then
                    lst.RightToLeft = RightToLeft.Yes
                Else
                    lst.RightToLeft = RightToLeft.No
                End If
            End If
WeiterMitI:

            ' Middle line example: 14 lines give (14 + 1) \ 2 = 7, filled forward over 7..14 and
            ' backward over 6..1; 15 lines give 8.
            intLstITmpEnd = mintNScrollLines
            intLstIMidAfter = (intLstITmpEnd + 1) \ 2

            Select Case vDictResult.meintDataType
                Case clsDicts.menuDataType.VF, clsDicts.menuDataType.XML
                    Dim fs As FileStream = Nothing
                    Dim brd As BinaryReader = Nothing

                    Try
                        ' The index file is opened read-only and shared; LoadHeader must run
                        ' before GetEntry reads entries through the same reader.
                        fs = New FileStream(vDictResult.mstrIndexPathFile, FileMode.Open, FileAccess.Read, FileShare.Read)
                        brd = New BinaryReader(fs, clsIndex.mencUTF8)
                        Call vIndex.LoadHeader(modMain.genuVersion.V5, brd, vDictResult.mstrIndexPathFile)

                        Dim intIndexEntry As Integer
                        Dim curEntry As clsIndexEntry
                        Dim lastEntry As clsIndexEntry
                        Dim intHomNum As Integer

                        ' Starts one before the current entry because each forward step increments
                        ' first, so the middle line receives the current entry itself.
                        intIndexEntry = mintCurIndexEntry - 1
                        curEntry = Nothing
                        lastEntry = Nothing

                        blnContLoop = True

                        If vblnCreateLemmaList Then
                            intILin = 1
                            Do While blnContLoop
                                intILin += 1
                                Call CreateLemmaListReDimAndStatus(intILin, strLemma)
                                Call CreateLstScrollFindEntryFromIndex(vIndex, brd, vDictResult.mshoVocLang, intILin, intLstIMidAfter, blnContLoop, strLemma, lastEntry, curEntry, intIndexEntry)
                            Loop
                            intLstITmpEnd = intILin
                        Else
                            'Last dict entries and key
                            For intILin = intLstIMidAfter To intLstITmpEnd
                                ' Each line is cleared even after the end is reached, so no
                                ' entries from an earlier window remain; only the lookup is
                                ' skipped.
                                mDictScroll(intILin).Clear()
                                If Not blnContLoop Then Continue For
                                Call CreateLstScrollFindEntryFromIndex(vIndex, brd, vDictResult.mshoVocLang, intILin, intLstIMidAfter, blnContLoop, strLemma, lastEntry, curEntry, intIndexEntry)
                            Next intILin

                            'First dict entries
                            intIndexEntry = mintCurIndexEntry
                            ' The backward walk restarts at the current entry, with the middle
                            ' entry as last entry, so VF index entries belonging to the same line
                            ' as the middle are skipped instead of shown again above it.
                            lastEntry = curEntry
                            blnContLoop = True
                            For intILin = intLstIMidAfter - 1 To 1 Step -1
                                mDictScroll(intILin).Clear()
                                If Not blnContLoop Then Continue For
                                Call CreateLstScrollFindEntryFromIndex(vIndex, brd, vDictResult.mshoVocLang, intILin, intLstIMidAfter, blnContLoop, strLemma, lastEntry, curEntry, intIndexEntry)
                            Next intILin
                        End If

                        'HomNum -----------------------
                        If Not vblnCreateLemmaList Then
                            intHomNum = 0

                            intILin = 1
                            Do While blnContLoop And intILin + 20 > 0
                                intILin -= 1
                                Call CreateLstScrollFindEntryFromIndex(vIndex, brd, vDictResult.mshoVocLang, intILin, intLstIMidAfter, blnContLoop, strLemma, lastEntry, curEntry, intIndexEntry)
                                If String.IsNullOrEmpty(strLemma) Then Exit Do
                                If strLemma <> mDictScroll(1).mstrKEY Then Exit Do
                                intHomNum += 1
                            Loop

                            Call CreateEnterHomNum(intHomNum)
                        End If
                        'ENDE HomNum ------------------
                    Catch ex As Exception
                        Throw
                    Finally
                        ' A read error goes on to the outer handler, which empties the list. The
                        ' file is closed either way.
                        Call SecureClose(brd, fs)
                    End Try


                Case clsDicts.menuDataType.SGML, clsDicts.menuDataType.LFG
                    Dim fs As FileStream = Nothing
                    Dim brd As BinaryReader = Nothing

                    ' Entry and lemma markers per format; the lemma markers lack the closing '>'
                    ' so attributes may follow, and the lemma text starts after the next '>'.
                    Dim strTagEntry1 As String = ""
                    Dim strTagEntry2 As String = ""
                    Dim strTagLemma1X As String = ""
                    Dim strTagLemma2X As String = ""

                    Select Case vDictResult.meintDataType
                        Case clsDicts.menuDataType.SGML
                            strTagEntry1 = "<entry>"
                            strTagEntry2 = "</entry>"
                            strTagLemma1X = "<lemma"
                            strTagLemma2X = "</lemma"
                        Case clsDicts.menuDataType.LFG
                            strTagEntry1 = "<DE "
                            strTagEntry2 = "</DE>"
                            strTagLemma1X = "<FG"
                            strTagLemma2X = "</FG"
                        Case Else
                            Call UnexpectedCase("")
                    End Select

                    Try
                        ' The dictionary file itself is scanned, decoded with the SGML/LFG
                        ' encoding.
                        fs = New FileStream(vDictResult.mstrPath & vDictResult.mstrFile, FileMode.Open, FileAccess.Read, FileShare.Read)
                        brd = New BinaryReader(fs, clsDicts.mencSGML_OR_LFG_ENCODING)

                        Dim lngReadPos As Long
                        Dim lngReadBufPos As Long
                        Dim strReadBit As String
                        Dim strReadBuf As String

                        lngReadPos = mlngCurReadPos
                        Call SetFileStreamPosition(fs, lngReadPos)
                        ' A first chunk at the current position seeds the buffer; lngReadBufPos
                        ' records where the buffer begins, so buffer index i maps to file offset
                        ' lngReadBufPos + i - 1.
                        strReadBit = New String(brd.ReadChars(mintREAD_BIT_LENGTH))
                        strReadBuf = strReadBit

                        lngReadBufPos = lngReadPos
                        blnContLoop = True

                        If vblnCreateLemmaList Then
                            intILin = 1
                            Do While blnContLoop
                                intILin += 1
                                Call CreateLemmaListReDimAndStatus(intILin, strLemma)
                                Call CreateLstScrollFindEntryDict(vDictResult, brd, strReadBit, strReadBuf, lngReadPos, intILin, intLstIMidAfter, blnContLoop, strLemma, lngReadBufPos, strTagEntry1, strTagEntry2, strTagLemma1X, strTagLemma2X)
                            Loop
                            intLstITmpEnd = intILin
                        Else
                            'Last dict entries and key
                            For intILin = intLstIMidAfter To intLstITmpEnd
                                mDictScroll(intILin).Clear()
                                If Not blnContLoop Then Continue For
                                Call CreateLstScrollFindEntryDict(vDictResult, brd, strReadBit, strReadBuf, lngReadPos, intILin, intLstIMidAfter, blnContLoop, strLemma, lngReadBufPos, strTagEntry1, strTagEntry2, strTagLemma1X, strTagLemma2X)
                            Next intILin

                            'First dict entries
                            blnContLoop = True
                            ' The backward walk starts with an empty buffer at the current
                            ' position, so its first step reads the 128 characters just before
                            ' that position.
                            strReadBuf = ""
                            lngReadPos = mlngCurReadPos
                            For intILin = intLstIMidAfter - 1 To 1 Step -1
                                mDictScroll(intILin).Clear()
                                If Not blnContLoop Then Continue For
                                Call CreateLstScrollFindEntryDict(vDictResult, brd, strReadBit, strReadBuf, lngReadPos, intILin, intLstIMidAfter, blnContLoop, strLemma, lngReadBufPos, strTagEntry1, strTagEntry2, strTagLemma1X, strTagLemma2X)
                            Next intILin
                        End If
WeiterPos:
                        lngReadPos = mlngCurReadPos - Len(strReadBit)

                    Catch ex As Exception
                        Throw
                    Finally
                        Call SecureClose(brd, fs)
                    End Try

                Case clsDicts.menuDataType.EDict
                    Dim edObj As clsEDict
                    Dim ObjERes As New clsDictSearchResults
                    Dim strEntry As String

                    edObj = clsEDicts.EDict(vDictResult.DictFileWithoutSuffix)
                    ' The EDict cursor is placed on the current key; GetEntry then yields the
                    ' entry, and the lemma variable passed to it becomes the middle line's key.
                    ObjERes = clsEDicts.FindEntry(edObj, mstrCurKey, True, False, False)
                    mDictScroll(intLstIMidAfter).Clear()
                    If ObjERes.mintNResult = 0 Then
                        Call UnexpectedCase("")
                    Else
                        strEntry = clsEDicts.GetEntry(strLemma)
                        mDictScroll(intLstIMidAfter).SetAllEDict(strLemma, strEntry)
                    End If
                    ' A key that is not found stops all further stepping.
                    blnContLoop = (ObjERes.mintNResult > 0)

                    If vblnCreateLemmaList Then
                        intILin = 1
                        Do While blnContLoop
                            intILin += 1
                            Call CreateLemmaListReDimAndStatus(intILin, strLemma)
                            Call CreateLstScrollFindEntryEDict(edObj, vDictResult.mshoVocLang, intILin, intLstIMidAfter, blnContLoop, strLemma)
                        Loop
                        intLstITmpEnd = intILin
                    Else
                        'Last dict entries
                        For intILin = intLstIMidAfter + 1 To intLstITmpEnd
                            ' Forward filling starts after the middle line, which is already
                            ' filled above.
                            mDictScroll(intILin).Clear()
                            If Not blnContLoop Then Continue For
                            Call CreateLstScrollFindEntryEDict(edObj, vDictResult.mshoVocLang, intILin, intLstIMidAfter, blnContLoop, strLemma)
                        Next intILin

                        'First dict entries
                        ObjERes = clsEDicts.FindEntry(edObj, mstrCurKey, True, False, False)
                        ' The key is searched again because the forward walk moved the EDict
                        ' cursor, and the backward walk must start from the current entry.
                        If ObjERes.mintNResult = 0 Then
                            Call UnexpectedCase("")
                        Else
                            strEntry = clsEDicts.GetEntry(strLemma)
                        End If
                        blnContLoop = (ObjERes.mintNResult > 0)
                        For intILin = intLstIMidAfter - 1 To 1 Step -1
                            mDictScroll(intILin).Clear()
                            If Not blnContLoop Then Continue For
                            Call CreateLstScrollFindEntryEDict(edObj, vDictResult.mshoVocLang, intILin, intLstIMidAfter, blnContLoop, strLemma)
                        Next intILin
                    End If
WeiterPos1:

                    'HomNum -----------------------
                    If Not vblnCreateLemmaList Then
                        Dim intHomNum As Integer

                        intHomNum = 0

                        intILin = 1
                        ' Same homonym probing as for index sources, stepping backward through the
                        ' EDict cursor without storing lines.
                        Do While blnContLoop And intILin + 20 > 0
                            intILin -= 1
                            Call CreateLstScrollFindEntryEDict(edObj, vDictResult.mshoVocLang, intILin, intLstIMidAfter, blnContLoop, strLemma)
                            If String.IsNullOrEmpty(strLemma) Then Exit Do
                            If strLemma <> mDictScroll(1).mstrKEY Then Exit Do
                            intHomNum += 1
                        Loop

                        Call CreateEnterHomNum(intHomNum)
                    End If
                    'ENDE HomNum ------------------

                    Call clsEDicts.ClearSearch()

                Case Else
                    Call UnexpectedCase("")
            End Select

            ' Count becomes the last line reached; in lemma-list mode that is the line at which
            ' the walk stopped.
            mintNDictScroll = intLstITmpEnd 'Sonst
            For intILin = 1 To intLstITmpEnd
                With mDictScroll(intILin)
                    If intILin <= mintNDictScroll Then
                        Call .CalcCaption(vDictResult.meintDataType)
                    Else
                        Call .ClearCaption()
                    End If
                End With
            Next intILin

            ' In lemma-list mode the ListBox is not touched; the status display is reset instead.
            If vblnCreateLemmaList Then
                frmDict.ScrollThroughResetStatus()
            Else
                Call Show(lst, intLstITmpEnd)
                lst.Visible = True
            End If

            Return intLstIMidAfter
        Catch ex As Exception
            ' Any error from the readers or lookups leaves the list empty and reports -1 to the
            ' caller.
            lst.Items.Clear()
            lst.ResumeLayout()
            Return -1
        End Try
    End Function

    Private Sub CreateLemmaListReDimAndStatus(ByVal vintILin As Integer, ByVal vstrCurLemma As String)
        If vintILin > mintMDictScroll Then Call ReDimDictScroll(CInt(vintILin * 1.5))
        If (vintILin Mod 100) = 0 Then Call frmDict.ScrollThroughShowStatus(vintILin, vstrCurLemma, -1)
    End Sub

    Private Sub CreateEnterHomNum(ByVal vintFirstHomNum As Integer)
        Dim strLastLemma As String
        Dim intHomNum As Integer
        Dim intILin As Integer

        strLastLemma = ""
        intHomNum = vintFirstHomNum
        If intHomNum > 0 Then strLastLemma = mDictScroll(1).mstrKEY

        For intILin = 1 To mintNScrollLines
            With mDictScroll(intILin)
                If .mstrKEY = strLastLemma Then
                    intHomNum += 1
                ElseIf intILin < mintNScrollLines AndAlso .mstrKEY = mDictScroll(intILin + 1).mstrKEY Then
                    intHomNum = 1
                Else
                    intHomNum = 0
                End If
                .mintShowHomNum = intHomNum
                strLastLemma = .mstrKEY
            End With
        Next intILin

    End Sub

    ''' <summary>
    ''' Finds the next SGML/LFG entry in the direction given by the line's place relative to the
    ''' middle, stores it in that line and trims the shared buffer so the following call finds the
    ''' one after. Buffer, chunk, read position and buffer start are passed by reference and carry
    ''' over between calls of one walk.
    ''' </summary>
    Private Sub CreateLstScrollFindEntryDict(ByVal vDictResult As clsDictResult, ByVal vbrdDict As BinaryReader, ByRef rstrReadBit As String, ByRef rstrReadBuf As String, ByRef rlngReadPos As Long, ByVal vintILin As Integer, ByVal vintMidLin As Integer, ByRef rblnContLoop As Boolean, ByRef rstrLemma As String, ByRef rlngReadBufPos As Long, ByVal vstrTagEntry1 As String, ByVal vstrTagEntry2 As String, ByVal vstrTagLemma1X As String, ByVal vstrTagLemma2X As String)
        Dim intPos1 As Integer
        Dim intPos2 As Integer

        If vintILin < vintMidLin Then
            'Create entry before mintCurReadPos

            '0. Search from end of bitstart to mlngCurReadPos
            '1. Read BIT_LENGTH before mlngCurReadPos
            '2. Read Tag Entry2
            '3. Read Tag Entry1
            '4. If not in bitstart but in current bit, cut start
            '5. If not in bitstart nor in current bit, read BIT_LENGTH before mlngCurReadPos and add before current bit,
            '   continue 2.

            intPos1 = 0
            ' Backward: the last complete entry in the buffer is bounded by the last end tag and
            ' the nearest start tag before it.
            intPos2 = InStrRev(rstrReadBuf, vstrTagEntry2)
            If intPos2 <= 0 Then
                'keine Endmarke
            Else
                'vorherige Begrenzung suchen
                intPos1 = InStrRev(rstrReadBuf, vstrTagEntry1, intPos2)
            End If

            ' As long as no start tag is found, the 128 characters before the last read position
            ' are prepended; the loop ends at file start.
            Do While intPos1 = 0 And rlngReadPos >= 0

                'vor aktuelle Begrenzung suchen
                rlngReadPos = rlngReadPos - mintREAD_BIT_LENGTH
                If rlngReadPos >= 0 Then 'im 1.Satz
                    Call SetFileStreamPosition(vbrdDict.BaseStream, rlngReadPos)
                    rstrReadBit = New String(vbrdDict.ReadChars(mintREAD_BIT_LENGTH))
                    rstrReadBuf = rstrReadBit & rstrReadBuf
                    rlngReadBufPos = rlngReadPos
                Else
                    ' Partial chunk at file start: e.g. read position 50 becomes -78, and only the
                    ' first 50 characters are prepended, those lying before the text already
                    ' buffered.
                    If rlngReadPos + mintREAD_BIT_LENGTH - 1 >= 0 Then
                        Call SetFileStreamPosition(vbrdDict.BaseStream, 0)
                        rstrReadBit = New String(vbrdDict.ReadChars(mintREAD_BIT_LENGTH))
                        rstrReadBuf = Left$(rstrReadBit, CInt(rlngReadPos) + mintREAD_BIT_LENGTH) & rstrReadBuf
                    Else
                        rblnContLoop = False
                        intPos1 = 0
                    End If
                    rlngReadBufPos = 0
                End If

                intPos2 = InStrRev(rstrReadBuf, vstrTagEntry2)
                If intPos2 > 0 Then intPos1 = InStrRev(rstrReadBuf, vstrTagEntry1, intPos2)

            Loop '(neu) Ende, wenn Eintrag nicht im Puffer oder alle Bytes gesucht
            'Eintrag gefunden oder alle Bytes gesucht

            If rlngReadPos <= 0 Then rblnContLoop = False 'Ende erreicht
        Else
            'Create entry after mintCurReadEnd

            '0. Search from start of bitend to mlngCurReadEnd
            '1. Read BIT_LENGTH after mlngCurReadEnd
            '2. Read Tag Entry1
            '3. Read Tag Entry2
            '4. Cut from end

            intPos2 = 0
            ' Forward: the first start tag in the buffer and the first end tag after it.
            intPos1 = InStr(rstrReadBuf, vstrTagEntry1)
            If intPos1 <= 0 Then
                'keine Anfangsmarke
            Else
                'nachfolgende Begrenzung suchen
                intPos2 = InStr(intPos1, rstrReadBuf, vstrTagEntry2)
            End If

            ' Further chunks are appended from where the reader stopped, since forward reads are
            ' sequential, until the end tag appears or the file ends.
            Do While intPos2 = 0 And vbrdDict.PeekChar >= 0

                'nach aktuelle Begrenzung suchen
                rstrReadBit = New String(vbrdDict.ReadChars(mintREAD_BIT_LENGTH))
                rstrReadBuf = rstrReadBuf & rstrReadBit
                If intPos1 = 0 Then intPos1 = InStr(rstrReadBuf, vstrTagEntry1)
                If intPos1 > 0 Then intPos2 = InStr(intPos1, rstrReadBuf, vstrTagEntry2)

            Loop
        End If

        If intPos1 > 0 And intPos2 > 0 Then
            'Lemma an Anfang suchen
            Dim intPosLemmaX As Integer

            rstrLemma = ""
            ' The lemma counts only if its opening marker, the following '>' and its closing
            ' marker all lie before the entry's end tag.
            intPosLemmaX = InStr(intPos1, rstrReadBuf, vstrTagLemma1X)

            If intPosLemmaX > 0 And intPosLemmaX < intPos2 Then
                intPosLemmaX = InStr(intPosLemmaX, rstrReadBuf, ">")

                If intPosLemmaX > 0 And intPosLemmaX < intPos2 Then
                    intPosLemmaX += 1
                    Dim intPosLemmaY As Integer

                    intPosLemmaY = InStr(intPosLemmaX, rstrReadBuf, vstrTagLemma2X)

                    If intPosLemmaY > 0 And intPosLemmaY < intPos2 Then
                        Select Case vDictResult.meintDataType
                            Case clsDicts.menuDataType.SGML
                                rstrLemma = clsDictEntrySGML.ExtractLemmaFromSGML(Mid$(rstrReadBuf, intPosLemmaX, intPosLemmaY - intPosLemmaX))
                            Case clsDicts.menuDataType.LFG
                                rstrLemma = clsDictEntrySGML.ExtractLemmaFromLFG(Mid$(rstrReadBuf, intPosLemmaX, intPosLemmaY - intPosLemmaX))
                            Case Else
                        End Select
                    End If
                End If

                If Not String.IsNullOrEmpty(rstrLemma) Then
                    With mDictScroll(vintILin)
                        ' The stored text runs from the start tag up to, but not including, the
                        ' end tag; buffer index intPos1 becomes the 0-based file offset
                        ' rlngReadBufPos + intPos1 - 1.
                        Call .SetAllSGML(rstrLemma, frmDict.NoAbbreviations(Mid$(rstrReadBuf, intPos1, intPos2 - intPos1)), rlngReadBufPos + intPos1 - 1)
                    End With

                    ' Backward keeps only the text before this entry; forward drops everything
                    ' before the end tag and moves the buffer start, e.g. an end tag at index 300
                    ' of a buffer starting at 1000 gives a new start of 1299.
                    If vintILin < vintMidLin Then
                        rstrReadBuf = Left$(rstrReadBuf, intPos1 - 1)
                        'rlngReadBufPos bleibt unveraendert
                    Else
                        rstrReadBuf = Mid$(rstrReadBuf, intPos2)
                        rlngReadBufPos = rlngReadBufPos + intPos2 - 1
                    End If
                End If
            End If
        End If

        ' The walk ends when no lemma was found and also once the reader has reached the file end;
        ' a line left without lemma is cleared.
        If String.IsNullOrEmpty(rstrLemma) Or vbrdDict.PeekChar() = -1 Then
            rblnContLoop = False
            If String.IsNullOrEmpty(rstrLemma) Then mDictScroll(vintILin).Clear()
        End If
    End Sub

    Private Sub CreateLstScrollFindEntryFromIndex(ByVal vIndex As clsIndex, ByVal vbrdIndex As BinaryReader, ByVal vshoVocLang As Short, ByVal vintILin As Integer, ByVal vintMidLin As Integer, ByRef rblnContLoop As Boolean, ByRef rstrLemma As String, ByRef rLastEntry As clsIndexEntry, ByRef rMainEntry As clsIndexEntry, ByRef rintIndexEntry As Integer)
        'gdmDbWortliste-Index -------------------------------------------
        Dim curEntry As clsIndexEntry

        Do
            If vintILin < vintMidLin Then
                'Create entry before mintCurIndexEntry
                rintIndexEntry = rintIndexEntry - 1
            Else
                'Create entry after mintCurIndexEntry
                rintIndexEntry = rintIndexEntry + 1
            End If
            curEntry = vIndex.mLang(vshoVocLang).GetEntry(vbrdIndex, rintIndexEntry)

            If curEntry Is Nothing OrElse curEntry.mintVocIDOrDictEntry = 0 Then
                rstrLemma = ""
                rblnContLoop = False
                Exit Do
            Else
                ' In a VF index consecutive entries can share equal VLins; going backward the walk
                ' moves to the first entry of such a run, so the run appears once, at its first
                ' entry.
                If vIndex.meintType = clsIndex.menuType.IndexOfVF Then
                    'Kartei-Index
                    'Die zu einem Wort gehoerenden Indexdaten zusammenfuehren
                    Do While vintILin < vintMidLin And rintIndexEntry > 1
                        Dim Entry2 As clsIndexEntry

                        Entry2 = vIndex.mLang(vshoVocLang).GetEntry(vbrdIndex, rintIndexEntry - 1)
                        If Not clsIndexEntry.VLinsAreEqual(curEntry, Entry2) Then Exit Do
                        curEntry = Entry2
                        rintIndexEntry = rintIndexEntry - 1
                    Loop
                End If
                rstrLemma = curEntry.mstrKey
                ' The first entry found during a Create, the middle one, is kept in rMainEntry for
                ' the backward walk.
                If rMainEntry Is Nothing Then rMainEntry = curEntry
                If vintILin > 0 Then
                    With mDictScroll(vintILin)
                        Select Case vIndex.meintType
                            Case clsIndex.menuType.IndexOfXML
                                Call .SetAllXML(rstrLemma, "", rintIndexEntry, vIndex.DictEntry(curEntry.mintVocIDOrDictEntry), curEntry.mintVocIDOrDictEntry)
                            Case clsIndex.menuType.IndexOfVF
                                ' An entry equal to the one shown last is skipped and the loop
                                ' steps on, so a VF run is not listed twice in a row.
                                If clsIndexEntry.VLinsAreEqual(rLastEntry, curEntry) Then
                                    'already shown
                                    Continue Do
                                Else
                                    Call .SetAllVF(rstrLemma, rstrLemma, rintIndexEntry, CInt(curEntry.mintVocIDOrDictEntry))
                                End If
                            Case Else
                                Call UnexpectedCase("")
                        End Select
                    End With
                End If
                Exit Do
            End If
        Loop

        ' Remembered for the VLins comparison in the next call.
        rLastEntry = curEntry
    End Sub

    ''' <summary>
    ''' Steps the EDict cursor to the previous or next entry relative to the lemma and stores it
    ''' when the line number is positive; an empty entry ends the walk. Going backward, each listed
    ''' dictionary has a fixed lemma at which no previous entry is requested.
    ''' </summary>
    Private Sub CreateLstScrollFindEntryEDict(ByVal vEDict As clsEDict, ByVal vshoVocLang As Short, ByVal vintILin As Integer, ByVal vintMidLin As Integer, ByRef rblnContLoop As Boolean, ByRef rstrLemma As String)
        Dim strEntry As String

        If vintILin < vintMidLin Then
            'Before: set to last entry
            Dim strLastLemma As String = ""

            Select Case vEDict.FileBaseUCase
                Case "HWDE", "CODE"
                    strLastLemma = "17-Zöller"
                Case "EUED", "HWDF", "HWED"
                    strLastLemma = "a"
                Case "EUDI", "TWDE", "TWDSNEU", "TWSDNEU", "HWLD"
                    strLastLemma = "A"
                Case "HWDI", "HWID"
                    strLastLemma = "a, A"
                Case "EUDS", "GWDAF"
                    strLastLemma = "A, a"
                Case "EUID"
                    strLastLemma = "a."
                Case "EUDE", "EUFD", "HWFD"
                    strLastLemma = "à"
                Case "TWED", "HWDS"
                    strLastLemma = "A<sup>1</sup>"
                Case "HWSD"
                    strLastLemma = "a<sup>1</sup>"
                Case "EUSD", "COED"
                    strLastLemma = "a"
                Case "EUDF"
                    strLastLemma = "A¹"

                Case "FWBIODE"
                    strLastLemma = "11-Uhr-5-Uhr-Zoidentyp: kreuzförmiger 11-Uhr-5-Uhr-Zoidentyp"
                Case "FWBIOED"
                    strLastLemma = "0-acylhomoserine"

                Case Else
                    strLastLemma = ""
            End Select

            If Not String.IsNullOrEmpty(strLastLemma) AndAlso rstrLemma = strLastLemma Then
                strEntry = ""
            Else
                strEntry = clsEDicts.GetPreviousEntry(rstrLemma)
            End If
        ElseIf vEDict.FileBaseUCase = "HWDS" AndAlso StrEndsWith(vEDict.Title, "4.0", True) AndAlso rstrLemma = "worden" Then
            If clsEDicts.FindEntry(vEDict, "worein", True, True, False).mintNResult > 0 Then
                strEntry = clsEDicts.GetEntry(rstrLemma)
            Else
                strEntry = ""
            End If
        ElseIf vEDict.FileBaseUCase = "EUSD" AndAlso rstrLemma = "A, a" Then
            If clsEDicts.FindEntry(vEDict, "AA.EE.", True, True, False).mintNResult > 0 Then
                strEntry = clsEDicts.GetEntry(rstrLemma)
            Else
                strEntry = ""
            End If
        Else
            strEntry = clsEDicts.GetNextEntry(rstrLemma)
        End If

        If String.IsNullOrEmpty(strEntry) Then
            rblnContLoop = False
            Exit Sub
        End If

        If vintILin > 0 Then Call mDictScroll(vintILin).SetAllEDict(rstrLemma, strEntry)
    End Sub

    Friend Sub CalcScrollLines(ByVal lst As ListBox)
        ' Lines = (height - Pix(4)) \ item height, with the divisor kept at least 1; e.g. a
        ' 200-pixel list with 14-pixel items and a 4-pixel margin holds 196 \ 14 = 14 lines, and
        ' the array grows to hold them.
        mintNScrollLines = (lst.Height - Pix(4)) \ MaxInt(lst.ItemHeight, 1)
        Call ReDimDictScroll(mintNScrollLines)
    End Sub
End Class
