Option Strict Off
Option Explicit On
''' <summary>
''' Holds the state of one quiz half: the entry text, the per-line marker strings, the block and
''' content selection and the shown-sentence position. Clear and CopyFrom do not touch mintPicIndex,
''' mVP, mblnViewNow or mblnViewGen.
''' </summary>
Friend Class clsHalf

    '
    '   clsHalf
    '

    '
    '   Eigenschaften
    '

    Friend mintAbfNum As Integer   'wird in GenerateTest sowie merV, merT, merÜ, merI behandelt
    Friend mstrText As String      'siehe unten
    Friend mshoLang As Short '  wird von Viewing gesetzt
    Friend mstrVocMx As String     'siehe unten
    Friend mstrSentMx As String    'siehe unten
    Friend mintShowTillSent As Integer
    Friend meintBlock As clsAbf.menuBlock  'neu seit v 3.1
    Friend meintCont As clsAbf.menuCont    'neu
    Friend mstrTransMx As String          'neu
    Friend mstrInfoMx As String
    Friend mintVsbValue As Integer 'neu
    Friend meintCT As genuCT
    Friend mstrFillInPack As String
    Friend mstrVMedsSignatureSum As String
    Friend mstrSumStr As String
    Friend mintPicIndex As Integer
    Friend mVP As clsVP
    Friend mblnViewNow As Boolean
    Friend mblnViewGen As Boolean

    'Tabelle
    'Neue Vokabeln beginnen immer auf der Lernkartei, siehe:
    'clsAbfrage.mintAbfNumBegin       vom normal gewählten Abfnum
    'clsAbfrage.mintAbfNumEnd         zur Gegenkartei
    'clsHalf.mintAbfNum
    ' 0 - 1     0
    '           9
    ' 0 - 2     0
    '           10
    ' 0 - 3     0
    '           11
    ' 0 - 4     0
    '           12
    'Karteikarte in clsGraphState, siehe:
    'clsGraphState.mintVocAbfNum
    '           1
    '           9
    '           2
    '           10
    '           3
    '           11
    '           4
    '           12

    'clsHalf.mstrText
    'clsHalf.mstrVocMxClsHalf.mstrSentMx
    'clsHalf.mstrTransMx
    'clsHalf.mstrInfoMx

    'clsVEntry.mstrPartMx
    'clsVEntry.mstrVocMx
    'clsVEntry.mstrSentMx
    'clsVEntry.mstrTransMx
    'clsVEntry.mstrInfoMx

    'clsGraphState.mstrVocMx
    'clsGraphState.mstrSentMx
    'clsGraphState.mstrTransMx
    'clsGraphState.mstrInfoMx

    'clsHalf.mstrVMedsSignatureSum

    'intruduceCardType
    '                       clsAbf.menuIntroduce (initTestAll)          (Eingabe)
    'meintCT                     menuCT  (prüfen)                      (Prüfen)
    '                                                                        vvvvvvvvvvvv ist nie enthalten in Status
    'clsGraphState.GenerateINQ   ist enthalten in    clsGraphState.Vtyp      menuCT          min. in Status
    '                                           V                                V               hoch
    '                                       Eingabe && geprüft                 Eingab
    '                                           U                                U
    '                                       Eingabe || geprüft                 Abfragen
    '
    'Drei klassen von infocards:
    'Color, Eingabe, Prüfen / Abfragen

    'clsAbfrage.GenuAbfrage.mstrSpecText


    'siehe auch:
    'clsHalf.mstrText
    'clsHalf.mstrVocMx
    'clsHalf.mstrSentMx
    'clsHalf.mstrTransMx
    'clsHalf.mstrInfoMx


    '
    '   Methoden
    '

    Friend Sub New(Optional ByVal veintCT As genuCT = genuCT.Irrelevant, Optional ByVal vblnNewVP As Boolean = False)
        ' Clear runs first, so mVP stays Nothing unless vblnNewVP asks for a new clsVP.
        Clear(veintCT)
        If vblnNewVP Then
            mVP = New clsVP
        End If
    End Sub

    Friend Sub Clear(Optional ByVal veintCT As genuCT = genuCT.Irrelevant)
        mintAbfNum = 0
        mstrText = ""
        mshoLang = 0
        mstrVocMx = ""
        mstrSentMx = ""
        mintShowTillSent = 0
        meintBlock = clsAbf.menuBlock.None
        meintCont = clsAbf.menuCont.Translation
        mstrTransMx = ""
        mstrInfoMx = ""
        mintVsbValue = 0
        meintCT = veintCT
        mstrFillInPack = ""
        mstrVMedsSignatureSum = ""
        mstrSumStr = ""
    End Sub

    ''' <summary>
    ''' Copies every field that Clear resets; the picture index, mVP and the two view flags keep the
    ''' target's own values.
    ''' </summary>
    Friend Sub CopyFrom(ByVal vHalf As clsHalf)
        mintAbfNum = vHalf.mintAbfNum
        mstrText = vHalf.mstrText
        mshoLang = vHalf.mshoLang
        mstrVocMx = vHalf.mstrVocMx
        mstrSentMx = vHalf.mstrSentMx
        mintShowTillSent = vHalf.mintShowTillSent
        meintBlock = vHalf.meintBlock
        meintCont = vHalf.meintCont
        mstrTransMx = vHalf.mstrTransMx
        mstrInfoMx = vHalf.mstrInfoMx
        mintVsbValue = vHalf.mintVsbValue
        meintCT = vHalf.meintCT
        mstrFillInPack = vHalf.mstrFillInPack
        mstrVMedsSignatureSum = vHalf.mstrVMedsSignatureSum
        mstrSumStr = vHalf.mstrSumStr
        'mintPicIndex
        'mVP

    End Sub

    Friend Sub Dispose()
    End Sub

    Friend Enum menuGapContentType
        KeepMx23ForView
        KeepMx3
        OnlyKeywords
    End Enum

    ''' <summary>
    ''' Moves mintShowTillSent forward through mstrSentMx. It acts only in the Wrd block and only
    ''' for a non-negative position, because negative values are the special modes listed at the end
    ''' of this class.
    ''' </summary>
    Friend Sub AddSentInMx(ByVal vblnIsSent2 As Boolean)
        Dim intSTS1 As Integer

        If meintBlock <> clsAbf.menuBlock.Wrd Or mintShowTillSent < 0 Then Exit Sub
        ' At or past the end of mstrSentMx there is nothing more to reveal.
        If mintShowTillSent >= Len(mstrSentMx) Then Exit Sub

        If vblnIsSent2 Then
            mintShowTillSent = Len(mstrSentMx)
            Exit Sub
        End If

        ' Stops at the first later position where StrContainsAt finds no "0". For example, with
        ' "0010" and position 0 it moves to 3. If only "0" follows, the position stays unchanged.
        For intSTS1 = mintShowTillSent + 1 To Len(mstrSentMx)
            If Not StrContainsAt(mstrSentMx, intSTS1, "0", True, 0) Then
                mintShowTillSent = intSTS1
                Exit For
            End If
        Next

    End Sub

    ''' <summary>
    ''' Rewrites mstrText for a gap or keyword view. KeepMx23ForView blanks every line not marked
    ''' "2" or "3". KeepMx3 blanks every line not marked "3". OnlyKeywords builds a new entry from
    ''' the lines marked "3".
    ''' </summary>
    Friend Sub GapContent(ByVal veintType As menuGapContentType)
        Dim blnVLinInSent As Boolean
        Dim intGHF As Integer
        Dim intGHW As Integer
        Dim intGHB As Integer
        Dim intGHE As Integer
        Dim intHGC As Integer
        Dim intCH As Integer
        Dim VEntry1 As clsVEntry
        Dim sbGHC As New System.Text.StringBuilder
        Dim sbGHL As System.Text.StringBuilder
        Dim strPhrase1 As String
        Dim strText1 As String
        Dim strVocAndSent As String

        ' The markers are one character per Normal or Form line, taken in order. Comment lines use
        ' up no marker.
        strVocAndSent = mstrVocMx & mstrSentMx
        intGHF = 0
        intHGC = 0
        ' With fewer than two "3" markers, KeepMx3 is turned into the keyword-only form.
        If veintType = menuGapContentType.KeepMx3 And _
                    InstrCount(strVocAndSent, "3", 0, 0, False) < 2 Then
            veintType = menuGapContentType.OnlyKeywords
        End If
        VEntry1 = New clsVEntry(1, mstrText, False, False, False, False, Nothing, -1, False, "")
        With VEntry1

            For intCH = 0 To .mintNVLin - 1
                Select Case .mVLin(intCH).meintType
                    Case clsVLin.menuType.Normal, clsVLin.menuType.Form
                    Case Else 'Comment, GeneralComment
                        ' Comment lines are blanked only for KeepMx3. They get a non-breaking
                        ' space, so the line itself stays in .mVLin.
                        If veintType = menuGapContentType.KeepMx3 Then
                            If InStr(.mVLin(intCH).mstrSepText, "[par]") > 0 Then
                                .mVLin(intCH).mstrText = ChrW(160)
                            Else
                                .mVLin(intCH).mstrText = ChrW(160)
                            End If
                        End If
                        GoTo NextintCH
                End Select

                intHGC = intHGC + 1
                ' Lines beyond the last marker are left unchanged.
                If intHGC > Len(strVocAndSent) Then Exit For
                strPhrase1 = Mid(strVocAndSent, intHGC, 1)

                Select Case veintType
                    Case menuGapContentType.KeepMx23ForView
                        Select Case strPhrase1
                            Case "2"
                            Case "3"
                            Case Else
                                .mVLin(intCH).mstrText = ChrW(160)
                        End Select
                        GoTo NextintCH
                    Case menuGapContentType.KeepMx3
                        If strPhrase1 <> "3" Then
                            .mVLin(intCH).mstrText = ChrW(160)
                        End If
                        GoTo NextintCH
                    Case menuGapContentType.OnlyKeywords
                        If strPhrase1 <> "3" Then GoTo NextintCH
                    Case Else
                        UnexpectedCase("")
                End Select

                blnVLinInSent = .mVLin(intCH).meintType = clsVLin.menuType.Form
                strText1 = .mVLin(intCH).mstrText
                sbGHL = New System.Text.StringBuilder
                With sbGHL
                    ' Each [gap...]…[/gap] becomes one [lin] holding the text between the "]" of
                    ' the opening tag and "[/gap]". For example, "a [gap x]word[/gap]" yields
                    ' "word". Gaps after the first in the same line get a " / " separator. The
                    ' first gap of a later line gets [par] instead.
                    If InStr(strText1, "[gap") > 0 Then
                        intGHW = 0
                        Do
                            intGHW = InStr(intGHW + 1, strText1, "[gap")
                            If intGHW = 0 Then Exit Do
                            intGHB = InStr(intGHW, strText1, "]")
                            If intGHB = 0 Then Exit Do
                            intGHE = InStr(intGHB, strText1, "[/gap]")
                            If intGHE = 0 Then Exit Do
                            strPhrase1 = Mid(strText1, intGHB + 1, intGHE - intGHB - 1)
                            If .Length > 0 Then
                                .Append("" & vbNewLine & "  [lin][sep] / [/sep]" & clsSty.TagOfStandardStyle)
                            ElseIf sbGHC.Length = 0 Then
                                .Append("" & vbNewLine & "  [lin]")
                            Else
                                .Append("" & vbNewLine & "  [lin][sep][par][/sep]")
                            End If
                            .Append(strPhrase1 & "[/lin]")
                            intGHF = intGHF + 1
                        Loop
                        sbGHC.Append(.ToString)
                    ElseIf blnVLinInSent Then
                        If sbGHC.Length = 0 Then
                            .Append("" & vbNewLine & "  [lin]")
                        Else
                            .Append("" & vbNewLine & "  [lin][sep][par][/sep]" & clsSty.TagOfStandardStyle)
                        End If
                        sbGHC.Append(.ToString & strText1 & "[/lin]")
                        intGHF = intGHF + 1
                    End If
                End With
NextintCH:
            Next
        End With

        Select Case veintType
            Case menuGapContentType.KeepMx23ForView, menuGapContentType.KeepMx3
                mstrText = VEntry1.ToStringV(False)
            Case menuGapContentType.OnlyKeywords
                ' Keyword-only result: a single [wrd] block with one "3" marker per collected
                ' line, e.g. 4 lines give "3333". The value -1 means all sentences are shown.
                mstrText = "" & vbNewLine & "[ent]" & vbNewLine & " [wrd]" & sbGHC.ToString & "" & vbNewLine & " [/wrd]" & vbNewLine & "[/ent]"
                meintCont = clsAbf.menuCont.Translation
                mstrVocMx = New String("3"c, intGHF)
                mstrSentMx = ""
                mintShowTillSent = -1
                mstrTransMx = ""
                meintBlock = clsAbf.menuBlock.Wrd
            Case Else
                UnexpectedCase("")
        End Select

    End Sub

    '
    '*** Darf noch nicht durch modABFCreater ersetzt werden #
    '
    'Diese Variable gibt ab welchem Satz gêzeigt werden soll. Sie spielt aber vorher eine weitere Rolle:
    '   Wenn Freizeigen im aktuellen Block anzeigeOK (dafür:  mblnViewNow = True)
    '   Wenn freizeigen im aktuellen Block NICHT anzeigeOK (dafür:  mblnViewNow = False)
    '   Ältere Sätze immer zeigen (dafür: mintShowTillSent < 0)
    '
    'Die Variable kann dabei so definiert werden:
    '   - mintShowTillSent > -1     existieren Sätze im aktuellen Block, ViewNow <- True, ViewGen <- True, Sätze ab mintShowTillSent+1 anzeigen
    '   - mintShowTillSent = -1       existieren Sätze im aktuellen Block, ViewNow <- True, ViewGen <- True, alle Sätze anzeigen
    '   - mintShowTillSent = -2       existieren Sätze im aktuellen Block, ViewNow <- False,
    '   - mintShowTillSent = -3       noch keine Definition / zeigt auf alle Sätze

End Class
