''' <summary>
''' Holds the options for simple output of word and sentence entries: which lines to show and how
''' many, how gaps are marked and filled, media references, pictures, phonetics and additional
''' information. The settings move between several places: the base class index arrays
''' (ReadFromArrays and WriteToArrays), an older file layout (LoadVT2), the dialog form (GetFromFrm
''' and SetToFrm) and per-type defaults (SetPrefs). Most routes that set many fields at once end
''' with CalcCapt, which rebuilds the cached caption text. CalcComposeMask turns the options into a
''' compose format for paper output, and ShowsVLin filters single lines.
''' </summary>
Friend Class clsOutSimpleOpt
    Inherits clsOpt
    'overrides of abstract procedures

    Private mblnShowWrd As Boolean
    ''' <summary>
    ''' Maximum number of word lines per entry; 0 means all, both in CalcCapt, CalcComposeMask and
    ''' ShowsVLin.
    ''' </summary>
    Private mintNShowWrd As Integer
    Private mblnShowPhr As Boolean
    ''' <summary>
    ''' Same limit for sentence lines, with 0 again meaning all.
    ''' </summary>
    Private mintNShowPhr As Integer
    Private meintGapCont As clsVP.menuGapCont
    Private meintGapStyle As clsVP.menuGapStyle
    Private mblnShowMed As Boolean
    Private mblnShowWrdPho As Boolean
    Private mblnShowPhrPho As Boolean
    Private mblnShowPic As Boolean
    Private meintMedStyle As clsVP.menuMedStyle
    Private mblnShowAdd As Boolean
    Private mblnShowAddRig As Boolean
    Private mblnShowAddWro As Boolean
    Private mblnShowAddInf As Boolean

    ''' <summary>
    ''' Cached caption; it is written only by CalcCapt and CopyFrom, so setters that skip CalcCapt
    ''' leave it showing older values.
    ''' </summary>
    Private mstrCapt As String

    ''' <summary>
    ''' Selects the preset applied by SetPrefs; Unknown falls into SetPrefs' fallback branch.
    ''' </summary>
    Friend Enum menuType As Integer
        [Unknown]
        PrintCard
        PrintList
        SmartMobile
    End Enum
    ''' <summary>
    ''' The bln list below gives the mbln index of each flag; ReadFromArrays and WriteToArrays must
    ''' use the same indexes, and also msho 1 to 3 and mint 1 to 2.
    ''' </summary>
    Friend Sub New()

        'bln
        '1 mblnShowWrd
        '2 mblnShowPhr
        '3 mblnShowMed
        '4 mblnShowAdd
        '5 mblnShowAddRig
        '6 mblnShowAddWro
        '7 mblnShowAddInf
        '8 mblnShowWrdPho
        '9 mblnShowPhrPho
        '10 mblnShowPic

        MyBase.New(3, 10, 0, 3, 2,
            0, 0, 0, 0, 0, 0, 0, 0, 0)

    End Sub
    ''' <summary>
    ''' Copies the array slots back into the fields using the indexes WriteToArrays writes; the
    ''' short slots are cast straight to the gap and media enums, and the caption is rebuilt at the
    ''' end.
    ''' </summary>
    Protected Overrides Sub ReadFromArrays(veintVersion As genuVersion)

        mblnShowWrd = mbln(1)
        mblnShowPhr = mbln(2)
        mblnShowMed = mbln(3)
        mblnShowAdd = mbln(4)
        mblnShowAddRig = mbln(5)
        mblnShowAddWro = mbln(6)
        mblnShowAddInf = mbln(7)
        mblnShowWrdPho = mbln(8)
        mblnShowPhrPho = mbln(9)
        mblnShowPic = mbln(10)

        meintGapCont = CType(msho(1), clsVP.menuGapCont)
        meintGapStyle = CType(msho(2), clsVP.menuGapStyle)
        meintMedStyle = CType(msho(3), clsVP.menuMedStyle)

        mintNShowWrd = mint(1)
        mintNShowPhr = mint(2)

        'sobald ein Wert geändert wird
        Call CalcCapt()

    End Sub
    ''' <summary>
    ''' Mirror of ReadFromArrays; a new option field needs a slot at the same index in both methods,
    ''' or it is lost on a round trip through the arrays.
    ''' </summary>
    Protected Overrides Sub WriteToArrays()

        mbln(1) = mblnShowWrd
        mbln(2) = mblnShowPhr
        mbln(3) = mblnShowMed
        mbln(4) = mblnShowAdd
        mbln(5) = mblnShowAddRig
        mbln(6) = mblnShowAddWro
        mbln(7) = mblnShowAddInf
        mbln(8) = mblnShowWrdPho
        mbln(9) = mblnShowPhrPho
        mbln(10) = mblnShowPic

        msho(1) = CShort(meintGapCont)
        msho(2) = CShort(meintGapStyle)
        msho(3) = CShort(meintMedStyle)

        mint(1) = mintNShowWrd
        mint(2) = mintNShowPhr

    End Sub
    'New Procedures with V3
    Friend Overloads Function ToStringV() As String

        ToStringV = MyBase.ToStringV

    End Function
    ''' <summary>
    ''' The preset for veintType is applied before the base parse. A negative base result applies
    ''' the preset again and returns -1; any non-negative result is returned as 0.
    ''' </summary>
    Friend Overloads Function FromStringV(veintVersion As genuVersion,
                       vstrGS As String, veintType As menuType) As Integer
        'Rückgabe:
        '0: ok
        '<0: Rückfallwert, da IniString leer oder für eine andere Version kodiert ist.

        Select Case veintVersion

        Case genuVersion.V1, genuVersion.V2
            Call UnexpectedCase()

        Case Else
            Call Clear()
            Call SetPrefs(veintType)

            With Me
                FromStringV = MyBase.FromStringV(veintVersion, vstrGS, False)
                If FromStringV >= 0 Then
                    FromStringV = 0
                Else
                    ' Reapplying the preset returns every field to known defaults after a failed
                    ' parse.
                    Call SetPrefs(veintType)
                    FromStringV = -1
                End If
            End With

        End Select

    End Function
    ''' <summary>
    ''' Copies every option field and the cached caption, so the copy needs no CalcCapt call;
    ''' base-class state is not copied here.
    ''' </summary>
    Friend Sub CopyFrom(vSource As clsOutSimpleOpt)

        With vSource
            Me.mblnShowWrd = .mblnShowWrd
            Me.mintNShowWrd = .mintNShowWrd
            Me.mblnShowPhr = .mblnShowPhr
            Me.mintNShowPhr = .mintNShowPhr

            Me.meintGapCont = .meintGapCont
            Me.meintGapStyle = .meintGapStyle
            Me.mblnShowMed = .mblnShowMed
            Me.meintMedStyle = .meintMedStyle
            Me.mblnShowWrdPho = .mblnShowWrdPho
            Me.mblnShowPhrPho = .mblnShowPhrPho
            Me.mblnShowPic = .mblnShowPic
            Me.mblnShowAdd = .mblnShowAdd
            Me.mblnShowAddRig = .mblnShowAddRig
            Me.mblnShowAddWro = .mblnShowAddWro
            Me.mblnShowAddInf = .mblnShowAddInf

            Me.mstrCapt = .mstrCapt


        End With

    End Sub
    Friend Overrides Sub Dispose()

        'keine eigene Variablen

        Call MyBase.Dispose()

    End Sub
    ''' <summary>
    ''' The label is chosen in a fixed order: empty gap content comes first; filled gaps in grey
    ''' blocks are named only when vblnMayBeFormsAndGaps is True; otherwise the vocabulary/sentence
    ''' label is used. Example: content Solution, style Block, words and sentences on and flag False
    ''' gives the vocabulary-plus-sentences text. A Block of None gives an empty string in every
    ''' branch.
    ''' </summary>
    Friend Function ShortCaption(Optional vblnMayBeFormsAndGaps As Boolean = False) As String
        'Returns the type of tested modules independent of details

        If HasGapContEmpty Then
            Select Case Block
            Case clsAbf.menuBlock.Both
                ShortCaption = Ty("Formen + Lücken (leer)§09397§")
            Case clsAbf.menuBlock.Wrd
                ShortCaption = Ty("Formen (leer)§09398§")
            Case clsAbf.menuBlock.Phr
                ShortCaption = Ty("Lücken (leer)§09399§")
            Case Else
                ShortCaption = ""
            End Select
        ElseIf HasGapContSolutionInBlock And vblnMayBeFormsAndGaps Then
            Select Case Block
            Case clsAbf.menuBlock.Both
                ShortCaption = Ty("Formen + Lücken (ausgefüllt)§09400§")
            Case clsAbf.menuBlock.Wrd
                ShortCaption = Ty("Formen (ausgefüllt)§09401§")
            Case clsAbf.menuBlock.Phr
                ShortCaption = Ty("Lücken (ausgefüllt)§09402§")
            Case Else
                ShortCaption = ""
            End Select
        Else
            Select Case Block
            Case clsAbf.menuBlock.Both
                ShortCaption = Ty("Vokabeln{{keywords}} + Sätze§09403§")
            Case clsAbf.menuBlock.Wrd
                ShortCaption = Ty("Vokabeln{{keywords}}§09404§")
            Case clsAbf.menuBlock.Phr
                ShortCaption = Ty("Sätze§09405§")
            Case Else
                ShortCaption = ""
            End Select
        End If

    End Function
    ''' <summary>
    ''' Derived only from the word and sentence flags; both off gives None.
    ''' </summary>
    Friend ReadOnly Property Block() As clsAbf.menuBlock
        'ignoriert die Lautschrift

        Get
            If mblnShowWrd And mblnShowPhr Then
                Block = clsAbf.menuBlock.Both
            ElseIf mblnShowWrd Then
                Block = clsAbf.menuBlock.Wrd
            ElseIf mblnShowPhr Then
                Block = clsAbf.menuBlock.Phr
            Else
                Block = clsAbf.menuBlock.None
            End If
        End Get

    End Property
    ''' <summary>
    ''' Builds the caption in a fixed order: word part, sentence part joined by a comma, then '; '
    ''' and the gap part, which is always present. Optional media, picture and
    ''' additional-information parts follow, each led by '; ', and the text ends with '. '. Example:
    ''' words on with limit 1, sentences off, style Block, content Solution and pictures on gives
    ''' the single-keyword text, '; ', the gap text with grey-block and filled wording, '; ', the
    ''' pictures text and '. '.
    ''' </summary>
    Friend Sub CalcCapt()

        Dim oSBCapt As System.Text.StringBuilder
        Dim blnHasDefined As Boolean
        Dim strHelp As String

        oSBCapt = New System.Text.StringBuilder

        'Vokabeln und Sätze
        blnHasDefined = False
        If mblnShowWrd Then
            ' 0 has the 'all' text and 1 has its own singular text; larger counts go through
            ' CultStr into the plural text.
            Select Case mintNShowWrd
            Case 0 : oSBCapt.Append(Ty("alle Stichwörter§04982§"))
            Case 1 : oSBCapt.Append(Ty("maximal 1 Stichwort§04983§"))
            Case Else : oSBCapt.Append(Tx(Ty("maximal ~1 Stichwörter§04984§"), CultStr(mintNShowWrd)))
            End Select
            If mblnShowWrdPho Then
                oSBCapt.Append(" " & Ty("mit Lautschrift§06868§"))
            End If

            blnHasDefined = True
        End If
        If mblnShowPhr Then
            If blnHasDefined Then
                oSBCapt.Append(", ")
            End If

            Select Case mintNShowPhr
            Case 0 : oSBCapt.Append(Ty("alle Sätze§04985§"))
            Case 1 : oSBCapt.Append(Ty("maximal 1 Satz§04986§"))
            Case Else : oSBCapt.Append(Tx(Ty("maximal ~1 Sätze§04987§"), CultStr(mintNShowPhr)))
            End Select
            If mblnShowPhrPho Then
                oSBCapt.Append(" " & Ty("mit Lautschrift§06869§"))
            End If
            blnHasDefined = True
        End If
        ' The separator before the gap part is added only if a word or sentence part was written,
        ' so the caption never starts with '; '.
        If blnHasDefined Then
            oSBCapt.Append("; ")
        End If

        oSBCapt.Append(Ty("Lücken§04988§") & " ")

        ' None and NoMark share the unmarked text; a style outside these cases adds nothing,
        ' leaving only the surrounding spaces.
        Select Case meintGapStyle
        Case clsVP.menuGapStyle.None, clsVP.menuGapStyle.NoMark
            oSBCapt.Append(Ty("unmarkiert§04989§")) 'No Marks; vorgesehen aber unmarkiert
        Case clsVP.menuGapStyle.Underline
            oSBCapt.Append(Ty("als Unterstriche§04990§")) 'Underline; vorgesehen als Unterstriche
        Case clsVP.menuGapStyle.Border
            oSBCapt.Append(Ty("als Rahmen§04991§")) 'Border; vorgesehen als Rahmen
        Case clsVP.menuGapStyle.Block
            oSBCapt.Append(Ty("als graue Blöcke§04992§")) 'Block
        End Select

        oSBCapt.Append(" ")

        ' Every value other than Current or Solution, Empty included, is described as to be filled
        ' in.
        Select Case meintGapCont
        Case clsVP.menuGapCont.Current
            oSBCapt.Append(Ty("mit Vorgabetext§04993§")) 'derzeit eingetragener Text in der Lücke; default
        Case clsVP.menuGapCont.Solution
            oSBCapt.Append(Ty("mit eingetragenem Text§04994§")) 'der richtige Text
        Case Else
            oSBCapt.Append(Ty("zum Ausfüllen§04995§")) 'leer
        End Select

        'Media
        If mblnShowMed Then
            oSBCapt.Append("; ")

            oSBCapt.Append(Ty("Media-Verweise§04996§") & " ")

            Select Case meintMedStyle
            ' None shares the small-symbol wording.
            Case clsVP.menuMedStyle.None, clsVP.menuMedStyle.SmallSymbol
                oSBCapt.Append(Ty("als kleine Symbole§04997§"))
            Case clsVP.menuMedStyle.LargeSymbol
                oSBCapt.Append(Ty("als Symbole§04998§"))
            Case clsVP.menuMedStyle.File
                oSBCapt.Append(Ty("als Dateinamen§04999§"))
            Case clsVP.menuMedStyle.FolderFile
                oSBCapt.Append(Ty("als Dateinamen mit Kurzpfad§05000§"))
            Case clsVP.menuMedStyle.PathFile
                oSBCapt.Append(Ty("als Dateinamen mit vollem Pfad§05001§"))
            End Select

        End If

        'Bilder
        If mblnShowPic Then
            oSBCapt.Append("; ")
            oSBCapt.Append(Ty("Bilder§06870§"))

            blnHasDefined = True
        End If

        'Add
        If mblnShowAdd Then
            ' The part is appended only if at least one of right alternatives, wrong alternatives
            ' or learning aids is on; with mblnShowAdd on and all three off, nothing is added.
            strHelp = ""
            If mblnShowAddRig And mblnShowAddWro Then
                strHelp = strHelp & Ty("richtige und falsche Alternativen§06871§")
            ElseIf mblnShowAddRig Then
                strHelp = strHelp & Ty("richtige Alternativen§05002§")
            ElseIf mblnShowAddWro Then
                strHelp = strHelp & Ty("falsche Alternativen§05003§")
            End If

            If mblnShowAddInf Then
                If strHelp <> "" Then
                    strHelp = strHelp & ", "
                End If
                strHelp = strHelp & Ty("Lernhilfen§05004§")
            End If

            If strHelp <> "" Then
                oSBCapt.Append("; ")
                oSBCapt.Append(Ty("Zusatzinformationen:§05005§") & " " & strHelp)
            End If
        End If

        oSBCapt.Append(". ")
        mstrCapt = oSBCapt.ToString
        ' Upper-cases only the first character; the rest keeps its case.
        mstrCapt = UCase(Left(mstrCapt, 1)) & Mid(mstrCapt, 2)


    End Sub
    ''' <summary>
    ''' Reads the older layout from an open file number in a fixed order: word flag and count,
    ''' sentence flag and count, gap content, gap style, media flag and style, then the three
    ''' additional-information flags. Flags are stored as shorts and converted by BlnOfShoVT2.
    ''' Fields outside this layout (phonetics, pictures, mblnShowAdd) keep their SetPrefs values. A
    ''' read error returns -1 with the fields partly read; success rebuilds the caption and returns
    ''' 0.
    ''' </summary>
    Friend Function LoadVT2(vintNFile As Integer, veintType As menuType) As Integer

        Dim shoHelp As Short

        Call SetPrefs(veintType)

        Try
            Input(vintNFile, shoHelp)
            mblnShowWrd = BlnOfShoVT2(shoHelp)
            Input(vintNFile, mintNShowWrd)

            Input(vintNFile, shoHelp)
            mblnShowPhr = BlnOfShoVT2(shoHelp)
            Input(vintNFile, mintNShowPhr)


            Input(vintNFile, shoHelp)
            meintGapCont = CType(shoHelp, clsVP.menuGapCont)
            Input(vintNFile, shoHelp)
            meintGapStyle = CType(shoHelp, clsVP.menuGapStyle)

            Input(vintNFile, shoHelp)
            mblnShowMed = BlnOfShoVT2(shoHelp)
            Input(vintNFile, shoHelp)
            meintMedStyle = CType(shoHelp, clsVP.menuMedStyle)

            Input(vintNFile, shoHelp) : mblnShowAddRig = BlnOfShoVT2(shoHelp)
            Input(vintNFile, shoHelp) : mblnShowAddWro = BlnOfShoVT2(shoHelp)
            Input(vintNFile, shoHelp) : mblnShowAddInf = BlnOfShoVT2(shoHelp)

            Call CalcCapt()
            LoadVT2 = 0

        Catch ex As Exception
            LoadVT2 = -1

        End Try

    End Function
    ''' <summary>
    ''' Applies the preset for veintType and rebuilds the caption. The three known types get
    ''' identical values; only sentence display depends on gAccess.Publisher, on for LKG and off for
    ''' BrVR and VR. An unknown type calls Clear instead of setting the fields.
    ''' </summary>
    Friend Sub SetPrefs(veintType As menuType)

        Select Case veintType

        Case menuType.PrintCard
            mblnShowWrd = True
            mintNShowWrd = 0
            Select Case gAccess.Publisher
            Case genuPublisher.LKG
                mblnShowPhr = True
            Case genuPublisher.BrVR, genuPublisher.VR
                mblnShowPhr = False
            Case Else : Call UnexpectedCase()
            End Select
            mintNShowPhr = 0
            meintGapCont = clsVP.menuGapCont.Solution
            meintGapStyle = clsVP.menuGapStyle.Block
            mblnShowMed = False
            meintMedStyle = clsVP.menuMedStyle.SmallSymbol
            mblnShowWrdPho = False
            mblnShowPhrPho = False
            mblnShowPic = True
            mblnShowAdd = False
            mblnShowAddRig = False
            mblnShowAddWro = False
            mblnShowAddInf = True

        Case menuType.PrintList
            mblnShowWrd = True
            mintNShowWrd = 0
            Select Case gAccess.Publisher
            Case genuPublisher.LKG
                mblnShowPhr = True
            Case genuPublisher.BrVR, genuPublisher.VR
                mblnShowPhr = False
            Case Else : Call UnexpectedCase()
            End Select
            mintNShowPhr = 0
            meintGapCont = clsVP.menuGapCont.Solution
            meintGapStyle = clsVP.menuGapStyle.Block
            mblnShowMed = False
            meintMedStyle = clsVP.menuMedStyle.SmallSymbol
            mblnShowWrdPho = False
            mblnShowPhrPho = False
            mblnShowPic = True
            mblnShowAdd = False
            mblnShowAddRig = False
            mblnShowAddWro = False
            mblnShowAddInf = True

        Case menuType.SmartMobile

            mblnShowWrd = True
            mintNShowWrd = 0
            Select Case gAccess.Publisher
            Case genuPublisher.LKG
                mblnShowPhr = True
            Case genuPublisher.BrVR, genuPublisher.VR
                mblnShowPhr = False
            Case Else : Call UnexpectedCase()
            End Select
            mintNShowPhr = 0
            meintGapCont = clsVP.menuGapCont.Solution
            meintGapStyle = clsVP.menuGapStyle.Block
            mblnShowMed = False
            meintMedStyle = clsVP.menuMedStyle.SmallSymbol
            mblnShowWrdPho = False
            mblnShowPhrPho = False
            mblnShowPic = True
            mblnShowAdd = False
            mblnShowAddRig = False
            mblnShowAddWro = False
            mblnShowAddInf = True

        Case Else
            Call UnexpectedCase()
            Call Clear()
        End Select

        Call CalcCapt()

    End Sub
    ''' <summary>
    ''' Maps the word and sentence flags onto the form's content-block values: with vblnFormOrGap
    ''' set the Form/Gap values are returned, otherwise the Wrd/Phr values. Both flags off gives
    ''' None either way.
    ''' </summary>
    Friend Function GetContBlock(vblnFormOrGap As Boolean) As frmUnit.menuContBlock

        If vblnFormOrGap Then
            ' Ohne Lautschrift und ohne GapContEmpty

            If mblnShowWrd And mblnShowPhr Then
                GetContBlock = frmUnit.menuContBlock.FormAndGap
            ElseIf mblnShowWrd Then
                GetContBlock = frmUnit.menuContBlock.Form
            ElseIf mblnShowPhr Then
                GetContBlock = frmUnit.menuContBlock.Gap
            Else
                GetContBlock = frmUnit.menuContBlock.None
            End If
        Else
            'mit Lautschrift und mit GapContEmpty
            If mblnShowWrd And mblnShowPhr Then
                GetContBlock = frmUnit.menuContBlock.WrdAndPhr
            ElseIf mblnShowWrd Then
                GetContBlock = frmUnit.menuContBlock.Wrd
            ElseIf mblnShowPhr Then
                GetContBlock = frmUnit.menuContBlock.Phr
            Else
                GetContBlock = frmUnit.menuContBlock.None
            End If

        End If

    End Function
    ''' <summary>
    ''' Changes only the two flags; Caption is not recalculated and keeps the text from the last
    ''' CalcCapt call.
    ''' </summary>
    Friend Sub SetShowWrdAndPhr(vblnShowWrd As Boolean, vblnShowPhr As Boolean)

        mblnShowWrd = vblnShowWrd
        mblnShowPhr = vblnShowPhr

    End Sub
    ''' <summary>
    ''' Like the other gap setters below, this does not call CalcCapt.
    ''' </summary>
    Friend Sub SetGapContEmpty()
        meintGapCont = clsVP.menuGapCont.Empty
    End Sub
    Friend ReadOnly Property HasGapContEmpty() As Boolean
        Get
            Return meintGapCont = clsVP.menuGapCont.Empty
        End Get
    End Property
    ''' <summary>
    ''' True only for filled gaps drawn as grey blocks; ShortCaption uses it to choose the
    ''' filled-gap labels.
    ''' </summary>
    Friend ReadOnly Property HasGapContSolutionInBlock() As Boolean
        Get
            Return meintGapCont = clsVP.menuGapCont.Solution And
                        meintGapStyle = clsVP.menuGapStyle.Block
        End Get
    End Property
    Friend Sub SetGapContSolutionInBlock()

        meintGapCont = clsVP.menuGapCont.Solution
        meintGapStyle = clsVP.menuGapStyle.Block

    End Sub
    Friend Sub SetGapContSolutionNoMark()

        meintGapCont = clsVP.menuGapCont.Solution
        meintGapStyle = clsVP.menuGapStyle.NoMark

    End Sub
    ''' <summary>
    ''' Reads every option from the dialog and rebuilds the caption. Combo indexes are stored
    ''' directly as the line limits and the gap style, so the combo item order must match those
    ''' values.
    ''' </summary>
    Friend Sub GetFromFrm(frm As frmOutSimple)
        Dim Zw As Integer

        mblnShowWrd = BlnOfChk(frm.chkShowMean)
        mintNShowWrd = frm.cboShowMean.SelectedIndex
        mblnShowPhr = BlnOfChk(frm.chkShowSent)
        mintNShowPhr = frm.cboShowSent.SelectedIndex

        ' Gap content has two choices in the dialog: index 0 is Empty, and any other index, -1 for
        ' no selection included, is Solution. Current cannot be chosen here.
        Zw = frm.cboGapCont.SelectedIndex
        If Zw = 0 Then
            meintGapCont = clsVP.menuGapCont.Empty
        Else
            meintGapCont = clsVP.menuGapCont.Solution
        End If

        meintGapStyle = CType(frm.cboGapStyle.SelectedIndex, clsVP.menuGapStyle)

        mblnShowMed = BlnOfChk(frm.chkShowMed)
        ' One is added to a selected media index: index 0 becomes style 1 and index 2 becomes
        ' style 3, while -1 (nothing selected) stays -1.
        meintMedStyle = CType(CShort(frm.cboMedStyle.SelectedIndex) +
                              IIfSho(frm.cboMedStyle.SelectedIndex >= 0, 1, 0), clsVP.menuMedStyle)

        mblnShowWrdPho = BlnOfChk(frm.chkShowWrdPho)
        mblnShowPhrPho = BlnOfChk(frm.chkShowPhrPho)
        mblnShowPic = BlnOfChk(frm.chkShowPic)
        mblnShowAdd = BlnOfChk(frm.chkShowAdd)

        mblnShowAddRig = BlnOfChk(frm.chkShowAddRig)
        mblnShowAddWro = BlnOfChk(frm.chkShowAddWro)
        mblnShowAddInf = BlnOfChk(frm.chkShowAddInf)

        Call CalcCapt()

    End Sub
    ''' <summary>
    ''' Pushes the fields into the dialog; the two index shifts here are the inverse of the ones in
    ''' GetFromFrm.
    ''' </summary>
    Friend Sub SetToFrm(frm As frmOutSimple)

        SetChk(frm.chkShowMean, mblnShowWrd)
        SetCbo(frm.cboShowMean, mintNShowWrd)
        SetChk(frm.chkShowSent, mblnShowPhr)
        SetCbo(frm.cboShowSent, mintNShowPhr)

        ' Solution is shown one index lower; every other content value is used as the index
        ' unchanged.
        SetCbo(frm.cboGapCont, meintGapCont - IIfInt(meintGapCont = clsVP.menuGapCont.Solution, 1, 0))
        SetCbo(frm.cboGapStyle, meintGapStyle)


        SetChk(frm.chkShowMed, mblnShowMed)
        ' Example: style 3 shows index 2, which GetFromFrm reads back as 3; style 0 shows index 0,
        ' which reads back as 1.
        SetCbo(frm.cboMedStyle, meintMedStyle - IIfInt(meintMedStyle > 0, 1, 0)) 'MedStyle: First 1 is unused!
        SetChk(frm.chkShowWrdPho, mblnShowWrdPho)
        SetChk(frm.chkShowPhrPho, mblnShowPhrPho)
        SetChk(frm.chkShowPic, mblnShowPic)
        SetChk(frm.chkShowAdd, mblnShowAdd)

        SetChk(frm.chkShowAddRig, mblnShowAddRig)
        SetChk(frm.chkShowAddWro, mblnShowAddWro)
        SetChk(frm.chkShowAddInf, mblnShowAddInf)

    End Sub
    ''' <summary>
    ''' If neither words nor sentences are shown, the cleared empty format is returned. Otherwise
    ''' the main line types are added, then the optional additional-information lines and the word
    ''' and sentence media lines, and finally the media and gap styles are set. vStys may be
    ''' Nothing; the additional information then keeps the bracket format.
    ''' </summary>
    Friend Function CalcComposeMask(vintILang As Integer, vblnEmbeddedPics As Boolean,
                    vStys As clsStys) As clsVPComposeFormat
        'Liefert eine ComposeMask für die Ausgabe auf Papier (aber nicht in HTML-Markup)
        'vintILang:0. unteres
        '          1. oberes

        Dim oCM As clsVPComposeFormat
        Dim blnMediaOrWrdPhoOrPhrPho As Boolean
        Dim blnEmbeddedPics As Boolean
        Dim strSepAdd As String

        Dim strHelp As String
        Dim ostyFormat As clsStys.menuComposeFormat
        Dim intHelp As Integer
        Dim blnHelp As Boolean
        Dim oLin As clsVPComposeFormatLin

        oCM = New clsVPComposeFormat

        'Trennzeichen
        strSepAdd = clsVPComposeFormat.ExistingSep()
        blnMediaOrWrdPhoOrPhrPho = False
        blnEmbeddedPics = False

        oCM.Clear()

        '1. Keine Daten auswählen
        If Not (mblnShowWrd Or mblnShowPhr) Then
            Return oCM
        End If

        'Hauptliniennummern
        oCM.mLinMain.SetValues(False, "", "", "")


        '2. Berechnung der Hauptlinienelemente (nur Hauptlinie)
        If mblnShowWrd Then
            ' A limit of 0, which the caption calls 'all', is passed as 1000000; any other count
            ' is passed unchanged as the last argument.
            Select Case mintNShowWrd
            Case 0
                oCM.mLinMain.AddType(False, False, True,
                    clsVPComposeFormat.ExistingSep,
                    IIfStr(vintILang = 1, strSepAdd, clsVPComposeFormat.ExistingSep),
                    "",
                    1, 1000000)
            Case Else
                oCM.mLinMain.AddType(False, False, True,
                    clsVPComposeFormat.ExistingSep,
                    IIfStr(vintILang = 1, strSepAdd, clsVPComposeFormat.ExistingSep),
                    "",
                    1, mintNShowWrd)
            End Select
        End If


        ' Built the same way as the word block, except for the first argument.
        If mblnShowPhr Then
            Select Case mintNShowPhr
            Case 0
                oCM.mLinMain.AddType(True, False, True,
                    clsVPComposeFormat.ExistingSep,
                    IIfStr(vintILang = 1, strSepAdd, clsVPComposeFormat.ExistingSep),
                    "",
                    1, 1000000)
            Case Else
                oCM.mLinMain.AddType(True, False, True,
                    clsVPComposeFormat.ExistingSep,
                    IIfStr(vintILang = 1, strSepAdd, clsVPComposeFormat.ExistingSep),
                    "",
                    1, mintNShowPhr)
            End Select
        End If

        ' Built only when at least one kind of additional information is on, the same condition
        ' CalcCapt uses for its caption part.
        If mblnShowAdd Then
            If mblnShowAddRig Or mblnShowAddWro Or mblnShowAddInf Then
                'Zusatzinformationen mit richtiger Information.
                ostyFormat = clsStys.menuComposeFormat.Bracks
                If Not (vStys Is Nothing) Then
                    'wetere Formatinformationen
                    ostyFormat = vStys.meintComposeFormatWrdInf
                    'gleicher Typ für Wort- und Satzzusatzinformation
                End If

                'Wort: Seperator
                oCM.mLinAddOfWrd.SetValues(False, ostyFormat, "; ", False)

                'Alternativen: Typ, InBraces, SepInner, in Braces, Sep Outer
                'richtige Alternativen
                If mblnShowAddRig Then
                    oCM.mLinAddOfWrd.AddType(genuAT.Rig, False, True,
                            "= " & clsVPComposeFormat.ExistingSep,
                            clsVPComposeFormat.ExistingSep,
                            "",
                            1, 1000000)
                End If
                'falsche Alternativen
                If mblnShowAddWro Then
                    oCM.mLinAddOfWrd.AddType(genuAT.Wro, False, True,
                        Ty("nicht:§05006§") & " " & clsVPComposeFormat.ExistingSep,
                        clsVPComposeFormat.ExistingSep,
                        "",
                        1, 1000000)
                End If
                'Lernhilfen
                If mblnShowAddInf Then
                    oCM.mLinAddOfWrd.AddType(genuAT.Inf, False, True,
                        clsVPComposeFormat.ExistingSep,
                        clsVPComposeFormat.ExistingSep,
                        "",
                        1, 1000000)
                End If

                'Satz als Kopie von Wort. Format ändern
                oCM.mLinAddOfPhr.CopyFrom(oCM.mLinAddOfWrd)
                If Not (vStys Is Nothing) Then
                    'wetere Formatinformationen
                    ostyFormat = vStys.meintComposeFormatPhrInf
                    'gleicher Typ für Wort- und Satzzusatzinformation
                End If
                oCM.mLinAddOfPhr.SetValues(False, ostyFormat, "; ", False)

                ' Copied from the word line, not from the sentence line, so the gap line keeps the
                ' word format.
                oCM.mLinAddOfGap.CopyFrom(oCM.mLinAddOfWrd)
            End If
        End If

        'Media
        blnMediaOrWrdPhoOrPhrPho = mblnShowMed Or mblnShowWrdPho Or mblnShowPhrPho
        blnEmbeddedPics = vblnEmbeddedPics And mblnShowPic
        If blnMediaOrWrdPhoOrPhrPho Or blnEmbeddedPics Then
            ' Symbol styles surround the line with single spaces and use no separator between
            ' media types; file-name styles wrap the line in ' [' and ']' with '; ' between
            ' entries and ', ' as the media-type separator.
            blnHelp = (meintMedStyle = clsVP.menuMedStyle.SmallSymbol Or
                                meintMedStyle = clsVP.menuMedStyle.LargeSymbol)
            intHelp = 1
            ' Two passes: the first fills the word media line and word phonetics, the second the
            ' sentence media line and sentence phonetics.
            Do
                If intHelp = 1 Then
                    oLin = oCM.mLinMediaOfWrd
                Else
                    oLin = oCM.mLinMediaOfPhr
                End If

                ' With only embedded pictures the line gets no surrounding text.
                If Not blnMediaOrWrdPhoOrPhrPho Then
                    'nix mit Media, Lautschrift
                    oLin.SetValues(False, "", "", "")
                ElseIf blnHelp Then
                    oLin.SetValues(False, " ", "", " ")
                Else
                    oLin.SetValues(False, " [", "; ", "]")
                End If

                'Lautschrift
                If intHelp = 1 Then
                    If mblnShowWrdPho Then
                        oLin.AddType(genuMTView.PhoIPA, False, True, " [", "; ", "]", False, 1, 1000000)
                    End If
                ElseIf mblnShowPhrPho Then
                    oLin.AddType(genuMTView.PhoIPA, False, True, "[par][", "; ", "]", False, 1, 1000000)
                End If


                'MediaTypenView: Typ, Abs, Inn, Pre, Sep, Post, Limit

                strHelp = IIfStr(blnHelp, "", ", ")
                If mblnShowMed Then
                    With oLin
                        .AddType(genuMTView.Aud, False, True, "", strHelp, "", False, 1, 1000000)
                        ' Pictures lose their separator when they are embedded.
                        .AddType(genuMTView.Pic, False, True, "", IIfStr(blnEmbeddedPics, "", strHelp), "", False, 1, 1000000)
                        .AddType(genuMTView.Vid, False, True, "", strHelp, "", False, 1, 1000000)
                        .AddType(genuMTView.Txt, False, True, "", strHelp, "", False, 1, 1000000)
                    End With
                ElseIf blnEmbeddedPics Then
                    oLin.AddType(genuMTView.Pic, False, True, "", "", "", False, 1, 1000000)
                End If

                intHelp = intHelp + 1
            Loop Until intHelp > 2
        End If

        With oCM
            ' The first argument is the same condition that built the media lines above.
            .SetMedStyle(blnMediaOrWrdPhoOrPhrPho Or blnEmbeddedPics,
                    True, meintMedStyle, clsVP.menuIPAStyle.Text,
                    True, clsVP.menuSortStyle.Delete, "")

        End With


        oCM.SetGapStyle(True, True, meintGapCont, meintGapStyle, "", "")

        Return oCM

    End Function
    Friend ReadOnly Property GapContEmpty() As Boolean
        Get
            Return meintGapCont = clsVP.menuGapCont.Empty
        End Get
    End Property
    Friend ReadOnly Property Caption() As String
        Get
            Return mstrCapt
        End Get
    End Property
    ''' <summary>
    ''' Words and sentences each use their own flag and limit; a limit of 0 shows every line,
    ''' otherwise Num must not exceed the limit. Example: limit 2 shows Num 1 and 2 and hides Num 3.
    ''' </summary>
    Friend Function ShowsVLin(vVLin As clsVLin) As Boolean

        If vVLin.IsWrd Then
            If Not mblnShowWrd Then
                ShowsVLin = False
            ElseIf mintNShowWrd = 0 Then
                ShowsVLin = True
            Else
                ShowsVLin = vVLin.Num <= mintNShowWrd
            End If
        Else
            If Not mblnShowPhr Then
                ShowsVLin = False
            ElseIf mintNShowPhr = 0 Then
                ShowsVLin = True
            Else
                ShowsVLin = vVLin.Num <= mintNShowPhr
            End If
        End If

    End Function

End Class
