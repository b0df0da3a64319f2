' Builds the list of preprinted entries for a vocabulary entry's media and additional lines,
' reverses runs of characters under a reversing style, and sets up one translation fill-in.
' ComposeAdd picks the add line format and calls ComposeAddType for each configured type.
' ComposeAddType and ComposeMedType append entries through ComposeSep, ComposeText, ComposeMed and
' ComposeEnterNewPrePrin. Each routine saves the shared counter mintNPrePrin before and after an
' optional piece, so a prefix, separator or suffix can be dropped or hidden when nothing followed
' it. FillInForTranslation fills mFillIns from a reset state and may add translations of other
' entries found through an index.
Option Explicit On
Imports System.Text
Partial Friend Class clsVP
    Private Sub ComposeMedType(ByVal vFormat As clsVPComposeFormat, _
          ByVal vLinMedia As clsVPComposeFormatLin, ByVal vLinMediaType As clsVPComposeFormatType, _
          ByVal vFillIns As clsFillIns, _
          ByVal veintStyAdd0 As menuStyAdd, ByVal veintStyAdd1 As menuStyAdd, _
          ByVal vParCol As clsParCol, ByVal veintField As menuField, _
          ByVal vVLin As clsVLin, ByVal vVGap As clsVGap, ByVal vVAddElem As clsVAddElem, _
          ByVal vVMeds As clsVMeds, _
          ByVal vintFillIn As Integer, ByVal vblnVisible As Boolean, _
          ByVal vblnLeaveEmptySpace As Boolean)
        ' Stays Unknown when mstrElem matches none of the six gstrSfMed entries; the media type
        ' lookup below still uses that value.
        Dim lMedType As genuMTView = genuMTView.Unknown
        Dim lVMedElem As clsVMedElem
        Dim lVMedType As clsVMedType
        Dim lstrMedFileOD As String
        Dim lMenuCont As menuCont
        Dim lMenuStyAdd As menuStyAdd
        Dim lstrMedPF As String
        ' Each gstrSfMed index stands for one view kind: index 0 audio, 1 picture, 2 video, 3
        ' text, 4 HAPI phonetics, 5 IPA phonetics.
        Select Case vLinMediaType.mstrElem
            Case gstrSfMed(0)
                lMedType = genuMTView.Aud
            Case gstrSfMed(1)
                lMedType = genuMTView.Pic
            Case gstrSfMed(2)
                lMedType = genuMTView.Vid
            Case gstrSfMed(3)
                lMedType = genuMTView.Txt
            Case gstrSfMed(4)
                lMedType = genuMTView.PhoHAPI
            Case gstrSfMed(5)
                lMedType = genuMTView.PhoIPA
        End Select
        ' Only the first element of the matching media type is shown; further elements of the same
        ' type are ignored here.
        lVMedType = vVMeds.mType(MedTypeOfMedTypeView(lMedType))
        If lVMedType.HasElem Then
            lVMedElem = lVMedType.mElem(0)
            ' For the two phonetic views the element must be a clsVPhon, and the shown string is
            ' the phonetic sequence rather than the element's stored text.
            Select Case lMedType
                Case genuMTView.PhoHAPI
                    lstrMedFileOD = CType(lVMedElem, clsVPhon).HAPIPhonSequence
                Case genuMTView.PhoIPA
                    lstrMedFileOD = CType(lVMedElem, clsVPhon).IPAPhonSequence(True, False)
                Case Else
                    lstrMedFileOD = lVMedElem.mstrText
            End Select
        Else
            ' With no element the string is empty, so no media entry is added below, and the
            ' prefix appears only when the format enforces it.
            lVMedElem = Nothing : lstrMedFileOD = ""
        End If
        ' The loop positions remember the counter before anything is appended. Example: with
        ' mintNPrePrin = 10, LoopPos1 = 10 and LoopPos2 = 11, so the counter reaching 11 means at
        ' least one entry was added.
        vLinMedia.mintLoopPos1 = mintNPrePrin
        vLinMedia.mintLoopPos2 = mintNPrePrin + 1

        ' The prefix separator is written only if there is media text to follow, unless the line
        ' type is enforced.
        If vLinMediaType.mstrPre <> "" And (lstrMedFileOD <> "" Or vLinMediaType.mblnEnforce) Then
            ComposeSep(vFormat, "", vLinMediaType, vFillIns, veintStyAdd0, veintStyAdd1, menuStyAdd.Sep, _
               vParCol, veintField, _
               vVLin, vVGap, vVAddElem, lVMedElem, lMedType, vintFillIn, vblnVisible, vblnLeaveEmptySpace)
        End If
        If lstrMedFileOD <> "" Then
            ' IPA uses its own style add and IPA style setting. Only the Text style puts the
            ' sequence itself into the entry; symbol styles give an empty string with SymbolMed
            ' content.
            If lMedType = genuMTView.PhoIPA Then
                lMenuStyAdd = menuStyAdd.IPA
                Select Case vFormat.meintIPAStyle
                    Case menuIPAStyle.SmallSymbol, menuIPAStyle.LargeSymbol
                        lMenuCont = menuCont.SymbolMed
                        lstrMedPF = ""
                    Case menuIPAStyle.Text
                        lMenuCont = menuCont.Text
                        lstrMedPF = lstrMedFileOD
                    Case Else
                        lMenuCont = menuCont.Text
                        lstrMedPF = ""
                End Select
            Else
                ' FolderFile and PathFile both pass the full stored string; only File cuts it down
                ' with FileOf.
                If vFormat.mblnMedStyAdd Then lMenuStyAdd = menuStyAdd.MedFile Else lMenuStyAdd = menuStyAdd.None
                Select Case vFormat.meintMedStyle
                    Case menuMedStyle.SmallSymbol, menuMedStyle.LargeSymbol
                        lMenuCont = menuCont.SymbolMed
                        lstrMedPF = ""
                    Case menuMedStyle.File
                        lMenuCont = menuCont.Text
                        lstrMedPF = FileOf(lstrMedFileOD)
                    Case menuMedStyle.FolderFile
                        lMenuCont = menuCont.Text
                        lstrMedPF = lstrMedFileOD
                    Case menuMedStyle.PathFile
                        lMenuCont = menuCont.Text
                        lstrMedPF = lstrMedFileOD
                    Case Else
                        lMenuCont = menuCont.Text
                        lstrMedPF = ""
                End Select
            End If
            ComposeEnterNewPrePrin(New clsPrePrin(lstrMedPF, "", 0, veintStyAdd0, veintStyAdd1, lMenuStyAdd, vParCol.mintPar, vParCol.mintCol, lMenuCont, veintField, _
                vVLin, vVGap, vVAddElem, lVMedElem, lMedType, 0, vblnVisible, vblnLeaveEmptySpace))
        End If
        ' When the type is not enforced and the counter has not passed LoopPos1 (nothing
        ' appended), it is set back to LoopPos1 and the suffix is skipped. Otherwise the suffix
        ' follows the media entry.
        If vLinMediaType.mblnEnforce = False And mintNPrePrin < vLinMedia.mintLoopPos2 Then
            mintNPrePrin = vLinMedia.mintLoopPos1
        ElseIf vLinMediaType.mstrPost <> "" Then
            ComposeEnterNewPrePrin(New clsPrePrin(vLinMediaType.mstrPost, "", 0, veintStyAdd0, veintStyAdd1, menuStyAdd.Sep, vParCol.mintPar, vParCol.mintCol, menuCont.TextSep, veintField, _
                vVLin, vVGap, vVAddElem, lVMedElem, lMedType, 0, vblnVisible, vblnLeaveEmptySpace))
        End If
    End Sub
    ''' <summary>
    ''' Writes the additional-information line of a word, phrase or gap: prefix, one section per
    ''' configured type separated by the mid text, then suffix. Afterwards it removes a prefix or
    ''' trailing separator that nothing followed, or hides the prefix when no add was shown.
    ''' </summary>
    Private Sub ComposeAdd(ByVal vFormat As clsVPComposeFormat, _
           ByVal vFillIns As clsFillIns, _
           ByVal veintStyAdd0 As menuStyAdd, ByVal veintStyAdd1 As menuStyAdd, _
           ByVal vParCol As clsParCol, ByVal veintBlock As clsAbf.menuBlock, _
           ByVal vVLin As clsVLin, ByVal vVGap As clsVGap, ByVal vIVAdds As clsVAdds, _
           ByVal vintFillIn As Integer, ByVal vblnLeaveEmptySpace As Boolean)
        Dim lblnFirstlyShowText As Boolean
        Dim lintILinAddType As Integer
        Dim lFormatLinAdd As clsVPComposeFormatLin
        Dim lLinAddType As clsVPComposeFormatType = Nothing
        Dim lstrLinAddPre As String
        ' A gap, when present, takes priority over the block kind; otherwise word blocks use the
        ' word format and all other blocks the phrase format.
        If vVGap IsNot Nothing Then lFormatLinAdd = vFormat.mLinAddOfGap Else If (veintBlock = clsAbf.menuBlock.Wrd) Then lFormatLinAdd = vFormat.mLinAddOfWrd Else lFormatLinAdd = vFormat.mLinAddOfPhr
        ' With no types and no enforcement the whole add line is skipped and nothing is appended.
        If lFormatLinAdd.mintNType > 0 Or lFormatLinAdd.mblnEnforce Then
            lblnFirstlyShowText = False
            With lFormatLinAdd
                ' PrePos1 saves the counter and paragraph/column before the prefix, so the whole
                ' line can be rolled back to this point.
                .mintPrePos1 = mintNPrePrin
                .mintPrePos1Par = vParCol.mintPar : .mintPrePos1Col = vParCol.mintCol
            End With
            If lFormatLinAdd.mstrPre <> "" Then
                lstrLinAddPre = lFormatLinAdd.mstrPre
                ' A "[par]" in the prefix becomes a space when the current column is past 0, so
                ' the prefix does not start a new paragraph in mid-line.
                If vParCol.mintCol > 0 Then lstrLinAddPre = SReplace(lstrLinAddPre, "[par]", " ", False)
                ComposeSep(vFormat, lstrLinAddPre, _
                   Nothing, vFillIns, veintStyAdd0, veintStyAdd1, menuStyAdd.Sep, vParCol, _
                    menuField.Add, vVLin, vVGap, Nothing, Nothing, genuMTView.Unknown, vintFillIn, True, vblnLeaveEmptySpace)
            End If
            ' PrePos2 is one past the counter after the prefix; reaching it means some type added
            ' entries after the prefix.
            lFormatLinAdd.mintPrePos2 = mintNPrePrin + 1
            ' The mid positions start equal to the prefix positions, so the first type never gets
            ' a mid separator before it.
            With lFormatLinAdd : .mintMidPos1 = lFormatLinAdd.mintPrePos1 : .mintMidPos1Par = lFormatLinAdd.mintPrePos1Par : .mintMidPos1Col = lFormatLinAdd.mintPrePos1Col : End With
            lFormatLinAdd.mintMidPos2 = lFormatLinAdd.mintPrePos2
            If lFormatLinAdd.mintNType > 0 Then
                For lintILinAddType = 1 To lFormatLinAdd.mintNType
                    lLinAddType = lFormatLinAdd.mType(lintILinAddType)
                    ' A mid separator is written only if entries were added since the last
                    ' separator. Types that add nothing therefore do not produce doubled
                    ' separators.
                    If mintNPrePrin >= lFormatLinAdd.mintMidPos2 Then
                        lFormatLinAdd.mintMidPos1 = mintNPrePrin
                        lFormatLinAdd.mintMidPos1Par = vParCol.mintPar : lFormatLinAdd.mintMidPos1Col = vParCol.mintCol
                        If lFormatLinAdd.mstrMid <> "" Then ComposeText(vFormat, vFillIns, _
                            lFormatLinAdd.mstrMid, "", _
                           veintStyAdd0, veintStyAdd1, clsVP.menuStyAdd.Sep, vParCol, _
                         clsVP.menuCont.TextSep, clsVP.menuField.Add, vVLin, vVGap, Nothing, Nothing, genuMTView.Unknown, vintFillIn, True, vblnLeaveEmptySpace)
                        ' MidPos2 is moved past the new separator, so the next type gets another
                        ' separator only if the current one added something.
                        lFormatLinAdd.mintMidPos2 = mintNPrePrin + 1
                    End If
                    ' lblnFirstlyShowText is passed by reference and set to True by ComposeAddType
                    ' when any add entry in any type is shown.
                    ComposeAddType(vFormat, lFormatLinAdd, lLinAddType, _
                     vFillIns, veintStyAdd0, veintStyAdd1, _
                     vParCol, veintBlock, _
                     vVLin, vVGap, vIVAdds, vintFillIn, lblnFirstlyShowText, vblnLeaveEmptySpace)
                Next lintILinAddType
            End If
            ' Not enforced and nothing after the prefix: the counter and paragraph/column go back
            ' to PrePos1, removing the prefix. Example: start 20, prefix of 2 entries gives
            ' PrePos2 = 23; with no further entries the counter is 22, below 23, so it is reset to
            ' 20.
            If lFormatLinAdd.mblnEnforce = False And mintNPrePrin < lFormatLinAdd.mintPrePos2 Then
                mintNPrePrin = lFormatLinAdd.mintPrePos1
                vParCol.mintPar = lFormatLinAdd.mintPrePos1Par
                vParCol.mintCol = lFormatLinAdd.mintPrePos1Col
            Else
                ' A mid separator was written (MidPos1 moved past PrePos1) but nothing followed
                ' it, so the counter goes back to just before that trailing separator.
                If lFormatLinAdd.mintMidPos1 > lFormatLinAdd.mintPrePos1 AndAlso _
                   mintNPrePrin < lFormatLinAdd.mintMidPos2 Then
                    mintNPrePrin = lFormatLinAdd.mintMidPos1
                    vParCol.mintPar = lFormatLinAdd.mintMidPos1Par
                    vParCol.mintCol = lFormatLinAdd.mintMidPos1Col
                End If
                ' When no add was shown, the prefix entries (PrePos1 + 1 to PrePos2 - 1) stay in
                ' the list but are marked invisible.
                If Not lblnFirstlyShowText Then
                    For lintILinAddType = lFormatLinAdd.mintPrePos1 + 1 To lFormatLinAdd.mintPrePos2 - 1
                        mPrePrin(lintILinAddType).mblnVisible = False
                    Next
                End If
                If lFormatLinAdd.mstrPost <> "" Then
                    ' The suffix is visible only if some add was shown, matching the prefix
                    ' handling above.
                    ComposeText(vFormat, vFillIns, lFormatLinAdd.mstrPost, "", veintStyAdd0, veintStyAdd1, clsVP.menuStyAdd.Sep, vParCol, _
                   clsVP.menuCont.TextSep, clsVP.menuField.Add, vVLin, vVGap, Nothing, Nothing, genuMTView.Unknown, vintFillIn, lblnFirstlyShowText, vblnLeaveEmptySpace)
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Appends all elements of one add type (given, right, wrong, info, puzzle) with their
    ''' separators, optional media and placeholders. It reports through rblnAnyAddShown whether any
    ''' element counts as shown.
    ''' </summary>
    Private Sub ComposeAddType(ByVal vFormat As clsVPComposeFormat, _
            ByVal vFormatLinAdd As clsVPComposeFormatLin, ByVal vLinAddType As clsVPComposeFormatType, _
            ByVal vFillIns As clsFillIns, _
            ByVal veintStyAdd0 As menuStyAdd, ByVal veintStyAdd1 As menuStyAdd, _
            ByVal vParCol As clsParCol, ByVal veintBlock As clsAbf.menuBlock, _
            ByVal vVLin As clsVLin, ByVal vVGap As clsVGap, ByVal vIVAdds As clsVAdds, _
            ByVal vintFillIn As Integer, ByRef rblnAnyAddShown As Boolean, ByVal vblnLeaveEmptySpace As Boolean)
        Dim lblnAnyAddPerAType As Boolean
        Dim lAddType As genuAT
        Dim lVAddType As clsVAddType
        Dim lMenuStyAdd As menuStyAdd
        Dim lintNAdd As Integer
        Dim leintShowAdd As Short
        Dim lVAddElem As clsVAddElem
        Dim lblnShowAdd As Boolean
        Dim lstrPreX As String, lstrTextX As String
        ' An element name not found among the five gstrSfAdd entries leaves the routine without
        ' appending anything.
        Select Case vLinAddType.mstrElem
            Case gstrSfAdd(0)
                lAddType = genuAT.Giv : lMenuStyAdd = menuStyAdd.AddGiv
            Case gstrSfAdd(1)
                lAddType = genuAT.Rig : lMenuStyAdd = menuStyAdd.AddRig
            Case gstrSfAdd(2)
                lAddType = genuAT.Wro : lMenuStyAdd = menuStyAdd.AddWro
            Case gstrSfAdd(3)
                lAddType = genuAT.Inf : lMenuStyAdd = menuStyAdd.AddInf
            Case gstrSfAdd(4)
                lAddType = genuAT.Puz : lMenuStyAdd = menuStyAdd.AddPuz
            Case Else
                Exit Sub
        End Select
        ' mblnStyAdd off keeps the type but drops its style add for the text and placeholder
        ' entries.
        If vLinAddType.mblnStyAdd = False Then lMenuStyAdd = menuStyAdd.None
        lVAddType = vIVAdds.mType(lAddType)
        lintNAdd = lVAddType.mintNElem
        lblnAnyAddPerAType = False
        vFormatLinAdd.mintLoopPos1 = mintNPrePrin : vFormatLinAdd.mintLoopPos2 = mintNPrePrin + 1

        ' Elements are looped only if the start index is within the element count. Info elements
        ' driven by the matrix also loop when at least one element exists, whatever the start
        ' index.
        If vLinAddType.mintFrom <= lintNAdd Or _
           (lAddType = genuAT.Inf And vLinAddType.mblnUseMatrix And lintNAdd > 0) Then
            vLinAddType.SetLoopMinMax(lintNAdd)
            ' The loop index is 1-based while mElem is 0-based, hence mintILoop - 1.
            For vLinAddType.mintILoop = vLinAddType.mintLoopMin To vLinAddType.mintLoopMax
                lVAddElem = lVAddType.mElem(vLinAddType.mintILoop - 1)
                ' With the matrix, the show mode comes from the character at the loop position in
                ' mstrInfoMx; without it every element is shown as given.
                If vLinAddType.mblnUseMatrix Then leintShowAdd = DataSho(Mid(vIVAdds.mstrInfoMx, vLinAddType.mintILoop, 1), 0) Else leintShowAdd = clsVP.ecintAdd.ShowGiven
                ' Every mode except LeaveEmpty marks the element, and the whole add line, as
                ' shown.
                If Not CType(leintShowAdd = clsVP.ecintAdd.LeaveEmpty, Boolean) Then
                    lblnAnyAddPerAType = True
                    rblnAnyAddShown = True
                End If
                lstrPreX = "" : lstrTextX = ""
                Select Case leintShowAdd
                    Case clsVP.ecintAdd.DoNotShow
                    Case clsVP.ecintAdd.ConstructNew
                    Case clsVP.ecintAdd.LeaveEmpty, clsVP.ecintAdd.ShowGiven
                        ' Separator and text are taken from the element only for LeaveEmpty and
                        ' ShowGiven, and only when the loop index is within the element count.
                        If lVAddType.mintNElem >= vLinAddType.mintILoop Then
                            lstrPreX = lVAddElem.mstrSepText : lstrTextX = lVAddElem.mstrText
                        End If
                End Select
                ' LeaveEmpty elements still get their separator and text entries, but these are
                ' entered invisible.
                lblnShowAdd = leintShowAdd <> clsVP.ecintAdd.LeaveEmpty
                ComposeSep(vFormat, lstrPreX, vLinAddType, _
                    vFillIns, veintStyAdd0, veintStyAdd1, menuStyAdd.Sep, vParCol, _
                    menuField.Add, vVLin, vVGap, lVAddElem, Nothing, genuMTView.Unknown, vintFillIn, lblnShowAdd, vblnLeaveEmptySpace)
                If vLinAddType.mintILoop = vLinAddType.mintLoopMin Then vFormatLinAdd.mintLoopPos2 = mintNPrePrin + 1 'This is needed, that the media are not added, if the [add 1] is empty
                If vFormat.mblnMedShow And leintShowAdd = clsVP.ecintAdd.ShowGiven Then
                    ComposeMed(vFormat, True, _
                       vFillIns, veintStyAdd0, veintStyAdd1, _
                       vParCol, veintBlock, _
                       clsVP.menuField.Add, _
                       vVLin, vVGap, lVAddElem, vintFillIn, lblnShowAdd, vblnLeaveEmptySpace)
                End If
                ' ConstructNew and LeaveEmpty get an empty SymbolInf placeholder entry, which is
                ' always visible.
                If leintShowAdd = clsVP.ecintAdd.ConstructNew Or leintShowAdd = clsVP.ecintAdd.LeaveEmpty Then
                    ComposeEnterNewPrePrin(New clsPrePrin("", "", 0, veintStyAdd0, veintStyAdd1, _
                        lMenuStyAdd, vParCol.mintPar, vParCol.mintCol, clsVP.menuCont.SymbolInf, clsVP.menuField.Add, _
                        vVLin, vVGap, lVAddElem, Nothing, genuMTView.Unknown, 0, True, vblnLeaveEmptySpace))
                End If
                ' ConstructNew never shows the stored text; the other modes show it only when it
                ' is not empty.
                If leintShowAdd <> clsVP.ecintAdd.ConstructNew And lstrTextX <> "" Then
                    ComposeText(vFormat, vFillIns, lstrTextX, "", veintStyAdd0, veintStyAdd1, lMenuStyAdd, vParCol, _
                     clsVP.menuCont.Text, clsVP.menuField.Add, vVLin, vVGap, lVAddElem, Nothing, genuMTView.Unknown, vintFillIn, lblnShowAdd, vblnLeaveEmptySpace)
                End If
                ' Media are written around the text, the first call with True and this one with
                ' False, and only for ShowGiven elements.
                If vFormat.mblnMedShow And leintShowAdd = clsVP.ecintAdd.ShowGiven Then
                    ComposeMed(vFormat, False, vFillIns, veintStyAdd0, veintStyAdd1, vParCol, veintBlock, _
                                        clsVP.menuField.Add, vVLin, vVGap, lVAddElem, vintFillIn, lblnShowAdd, vblnLeaveEmptySpace)
                End If
            Next vLinAddType.mintILoop
        End If
        ' An enforced type that added nothing since its first separator still gets its prefix
        ' text, visible only if some element of this type counted as shown.
        If vLinAddType.mblnEnforce And mintNPrePrin < vFormatLinAdd.mintLoopPos2 Then
            If vLinAddType.mstrPre <> "" Then
                ComposeText(vFormat, vFillIns, vLinAddType.mstrPre, "", veintStyAdd0, veintStyAdd1, menuStyAdd.Sep, vParCol, _
                 clsVP.menuCont.TextSep, clsVP.menuField.Add, vVLin, vVGap, Nothing, Nothing, genuMTView.Unknown, vintFillIn, lblnAnyAddPerAType, vblnLeaveEmptySpace)
            End If
        End If
        ' The suffix follows only when entries were appended after the first separator; LoopPos2
        ' is still mintNPrePrin + 1 from the start if the loop did not run.
        If mintNPrePrin >= vFormatLinAdd.mintLoopPos2 Then
            If vLinAddType.mstrPost <> "" Then
                ComposeText(vFormat, vFillIns, vLinAddType.mstrPost, "", veintStyAdd0, veintStyAdd1, menuStyAdd.Sep, vParCol, _
                 clsVP.menuCont.TextSep, clsVP.menuField.Add, vVLin, vVGap, Nothing, Nothing, genuMTView.Unknown, vintFillIn, lblnAnyAddPerAType, vblnLeaveEmptySpace)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Returns vstrRed with runs of characters reversed wherever vstrText carries a style whose
    ''' mblnReverse is set. vstrRed must hold one character per visible character of vstrText.
    ''' </summary>
    Private Function ComposeLinTurnRed(ByVal vstrText As String, ByVal vstrRed As String) As String
        Dim lblnTurnRed As Boolean
        Dim lintJ, lintI2, lintLastVIBeginToTurn As Integer
        Dim lintLastVIToTurn As Integer
        Dim lstrSty As String, lintStyInd As Integer
        ' Without any style tag there is nothing to reverse, so the input is returned unchanged.
        If InStr(vstrText, "[sty ") = 0 Then Return vstrRed
        lblnTurnRed = False
        ' lintLastVIToTurn counts visible characters seen so far; lintLastVIBeginToTurn is the
        ' first visible position of the current run.
        lintLastVIToTurn = 0 : lintLastVIBeginToTurn = 1
        lintJ = 0
        Do
            lintJ = lintJ + 1
            If lintJ <= Len(vstrText) Then
                Select Case Mid(vstrText, lintJ, 1)
                    Case "["
                        lintI2 = InStr(lintJ, vstrText, "]")
                        lstrSty = Mid(vstrText, lintJ, lintI2 - lintJ + 1)
                        Select Case lstrSty
                            ' These two tags each stand for one visible character; every other
                            ' bracketed tag counts as zero characters.
                            Case "[H61]", "[H63]"
                                lintLastVIToTurn = lintLastVIToTurn + 1
                            Case Else
                                If StrBeginsWith(lstrSty, "[sty ", True) Then
                                    ' The style shortcut is the text between "[sty " and the
                                    ' closing "]".
                                    lintStyInd = mStys.StyIndOfShortcut(Mid(lstrSty, "[sty ".Length + 1, Len(lstrSty) - "[sty ".Length - "]".Length), 0)
                                    If mStys.IsValidStyInd(lintStyInd) Then
                                        ' Only a change of the reversing state matters. When a
                                        ' reversed run ends, its part of vstrRed is reversed in
                                        ' place. Example: "[sty r]abc[sty n]d" with r reversing
                                        ' and vstrRed "abcd" reverses positions 1 to 3, giving
                                        ' "cbad".
                                        If mStys.mSty(lintStyInd).mblnReverse <> lblnTurnRed Then
                                            If lblnTurnRed And lintLastVIToTurn >= lintLastVIBeginToTurn Then
                                                vstrRed = Left(vstrRed, lintLastVIBeginToTurn - 1) & _
                                                    StrReverse(Mid(vstrRed, lintLastVIBeginToTurn, lintLastVIToTurn - lintLastVIBeginToTurn + 1)) & _
                                                    Mid(vstrRed, lintLastVIToTurn + 1)
                                            End If
                                            lblnTurnRed = Not lblnTurnRed
                                            lintLastVIBeginToTurn = lintLastVIToTurn + 1
                                        End If
                                    End If
                                End If
                        End Select
                        ' Jumps past the whole tag; together with the increment at the top of the
                        ' loop, the scan continues at the character after "]".
                        lintJ = lintJ + Len(lstrSty) - 1
                    Case Else 'empty spaces are seen as letters
                        lintLastVIToTurn = lintLastVIToTurn + 1
                End Select
            End If
        Loop While lintJ < Len(vstrText)
        ' A reversed run still open at the end of the text is reversed here, as no later style tag
        ' closes it.
        If lblnTurnRed And lintLastVIToTurn >= lintLastVIBeginToTurn Then
            vstrRed = Left(vstrRed, lintLastVIBeginToTurn - 1) & _
                      StrReverse(Mid(vstrRed, lintLastVIBeginToTurn, lintLastVIToTurn - lintLastVIBeginToTurn + 1)) & _
                      Mid(vstrRed, lintLastVIToTurn + 1)
        End If
        Return vstrRed
    End Function
    ''' <summary>
    ''' Resets mFillIns and builds one Translation fill-in. Its solution comes from the lines marked
    ''' "3" in vstrTransMx, and its right answers come from those lines plus, when an index is
    ''' given, the matching lines of other entries whose question side equals this entry's.
    ''' </summary>
    Friend Sub FillInForTranslation(ByVal vintILang As Integer, ByVal veintBlock As clsAbf.menuBlock, ByVal vstrTransMx As String, ByVal vVF As clsVF, ByVal vOptionsOpt As clsOptionsOpt, Optional ByVal vintVocID As Integer = 0, Optional ByVal vintLangQU As Integer = 0, Optional ByVal vIndex As clsIndex = Nothing, Optional ByVal vstrIndexPathFile As String = "", Optional ByVal vVEntryQU As clsVEntry = Nothing, Optional ByVal vstrTransMxQU As String = "")
        Dim lintIFillRight As Integer
        Dim lFillRight As clsFillRight
        Dim lblnPhr As Boolean
        Dim lintLoop, lintLoopNOld, lintNOld As Integer
        Dim lstrOld As String, lstrNewOD As String = ""
        mFillIns.mintNFillIn = 0
        mFillIns.mintNFillRight = 0 : mFillIns.mintNFillChoice = 0
        lintLoopNOld = 0 : lintLoop = 0
        'list mVEntry in lstrOld:
        lstrOld = "" : lstrNewOD = ""
        Do
            ' Each "3" at position p of the matrix selects line p - 1 of mVEntry; those lines are
            ' appended to both the solution text and the right answers.
            lintLoopNOld = InStr(lintLoopNOld + 1, vstrTransMx, "3")
            If lintLoopNOld > 0 Then _
                FillInForTranslationAddVLin(mVEntry.mVLin(lintLoopNOld - 1), lintLoop, lstrOld, lstrNewOD, False, False)
        Loop Until lintLoopNOld = 0
        Try
            ' Extra answers are looked up only when an index and a question-side matrix are both
            ' given.
            If Not vIndex Is Nothing And Not String.IsNullOrEmpty(vstrTransMxQU) Then
                lintLoopNOld = InStr(vstrTransMxQU, "3")
                If lintLoopNOld = 0 Then Exit Try
                ' The kind (phrase or word) of the first "3" line decides which kind of lines take
                ' part in the comparison.
                lblnPhr = vVEntryQU.mVLin(lintLoopNOld - 1).IsPhr
                Dim lsbCorrectQU As New Text.StringBuilder
                Dim lstrCurrent As String = ""
                For lintLoopNOld = 1 To vstrTransMxQU.Length
                    Dim lstrWriting As String = Mid(vstrTransMxQU, lintLoopNOld, 1)
                    ' Every line with a non-"0" matrix character and the same kind is captioned
                    ' and joined with line breaks. lstrCurrent keeps the first "3" line as the
                    ' search term.
                    If lstrWriting <> "0" AndAlso vVEntryQU.mVLin(lintLoopNOld - 1).IsPhr = lblnPhr Then
                        Dim lstrINNL As String = vVF.Stys.VocCapt(vVEntryQU.mVLin(lintLoopNOld - 1).mstrText, vVF.Lang(vintILang).ISOLang, TriState.False, True)
                        If lstrWriting = "3" And String.IsNullOrEmpty(lstrCurrent) Then lstrCurrent = lstrINNL
                        lsbCorrectQU.Append(lstrINNL & vbNewLine)
                    End If
                Next lintLoopNOld
                If String.IsNullOrEmpty(lstrCurrent) Then Exit Try
                Dim lstrCorrectQUAllLines As String = lsbCorrectQU.ToString
                Dim lDict As New clsDictSearchResults
                ' The search runs in the other language: language 1 searches language 2, every
                ' other language searches language 1.
                vIndex.FindEntry(vstrIndexPathFile, IIfInt(vintILang = 1, 2, 1), lstrCurrent, True, lDict)
                If Not lDict.HasPreciseMatch Then Exit Try
                Dim lintIFill As Integer
                For lintIFill = 0 To lDict.mResult.Length - 1
                    Dim lSearchRes As clsDictSearchResult = lDict.mResult(lintIFill)
                    ' The asked entry is skipped. The loop stops at a missing row or at the first
                    ' result that doesn't match. Only results before that point are used.
                    If lSearchRes.mintVocID = vintVocID Then Continue For
                    Dim lrowVoc As DataRow = vVF.mdtabVoc.Rows.Find(lSearchRes.mintVocID)
                    If lrowVoc Is Nothing Then Exit For
                    Dim lVEntry As New clsVEntry(lSearchRes.mintLang, vVF.VEntry(lSearchRes.mintLang, lrowVoc), _
                        True, False, False, False, vVF, -1, False, "")
                    Dim lblnAnyMatch As Boolean = False
                    If lblnPhr Then
                        ' For phrases, a single phrase line must equal the whole joined question
                        ' text, so a match is possible only when that text is one line. Its Num
                        ' identifies the answer line.
                        For lintLoopNOld = lVEntry.mintNWrd To lVEntry.mintNVLin - 1
                            Dim lstrINNL As String = vVF.Stys.VocCapt(lVEntry.mVLin(lintLoopNOld).mstrText, vVF.Lang(vintILang).ISOLang, TriState.False, True)
                            If lstrINNL & vbNewLine = lstrCorrectQUAllLines Then
                                lintNOld = lVEntry.mVLin(lintLoopNOld).Num
                                lblnAnyMatch = True
                                Exit For
                            End If
                        Next
                    Else
                        Dim lsbINQU As New Text.StringBuilder
                        ' For words, all word lines of the found entry, joined the same way, must
                        ' equal the question text exactly.
                        For lintLoopNOld = 0 To lVEntry.mintNWrd - 1
                            Dim lstrINNL As String = vVF.Stys.VocCapt(lVEntry.mVLin(lintLoopNOld).mstrText, vVF.Lang(vintILang).ISOLang, TriState.False, True)
                            lsbINQU.Append(lstrINNL) : lsbINQU.Append(vbNewLine)
                        Next
                        lblnAnyMatch = lstrCorrectQUAllLines = lsbINQU.ToString
                    End If
                    If Not lblnAnyMatch Then Exit For
                    lVEntry.Dispose()
                    ' The entry is rebuilt with the asked language's text, so its lines of that
                    ' language can be added as further right answers.
                    lVEntry = New clsVEntry(lSearchRes.mintLang, vVF.VEntry(vintILang, lrowVoc), _
                        True, False, False, False, vVF, -1, False, "")
                    If lblnPhr Then
                        For lintLoopNOld = lVEntry.mintNWrd To lVEntry.mintNVLin - 1
                            If lVEntry.mVLin(lintLoopNOld).Num = lintNOld Then _
                                FillInForTranslationAddVLin(lVEntry.mVLin(lintLoopNOld), lintLoop, lstrOld, lstrNewOD, True, True)
                        Next
                    Else
                        For lintLoopNOld = 0 To lVEntry.mintNWrd - 1
                            FillInForTranslationAddVLin(lVEntry.mVLin(lintLoopNOld), lintLoop, lstrOld, lstrNewOD, True, True)
                        Next
                    End If
                    lVEntry.Dispose()
                Next lintIFill
            End If
        Catch ex As Exception
            'e.g. memory problem
        End Try
        ' Separator, media and gap references are removed from the given text and from every right
        ' answer.
        lstrNewOD = NoGapRefs(NoMedRefs(NoSepText(lstrNewOD)))
        For lintIFillRight = 1 To mFillIns.mintNFillRight
            lFillRight = mFillIns.mFillRight(lintIFillRight)
            lFillRight.mstrText = NoGapRefs(NoMedRefs(NoSepText(lFillRight.mstrText)))
            ' The test reads the last right answer on every pass: if its group is 1, every right
            ' answer gets group 0.
            If mFillIns.mFillRight(mFillIns.mintNFillRight).mintGroup = 1 Then lFillRight.mintGroup = 0
        Next lintIFillRight
        lFillRight = Nothing
        If lstrNewOD = "" Then
            ' With an empty given text, it becomes only the leading style tag of the first right
            ' answer (up to the first "]"), or else the default style of the block.
            If mFillIns.mintNFillRight > 0 AndAlso StrBeginsWith(mFillIns.mFillRight(1).mstrText, "[sty ", True) Then
                lintLoopNOld = InStr(mFillIns.mFillRight(1).mstrText, "]")
                If lintLoopNOld > 0 Then lstrNewOD = Left(mFillIns.mFillRight(1).mstrText, lintLoopNOld)
            Else
                If veintBlock = clsAbf.menuBlock.Phr Then
                    lstrNewOD = vVF.DefSty(vintILang, clsVF.menuDefStyContext.Phr, True)
                Else
                    lstrNewOD = vVF.DefSty(vintILang, clsVF.menuDefStyContext.Wrd, True)
                End If
            End If
        End If
        'construct the separator for the linearization
        Dim lstrSep As String
        If veintBlock = clsAbf.menuBlock.Phr Then lstrSep = vVF.DefSty(vintILang, clsVF.menuDefStyContext.Phr, True) Else lstrSep = vVF.DefSty(vintILang, clsVF.menuDefStyContext.Wrd, True)
        ' When the block has no default style, the tag of style 0 is used as separator.
        If lstrSep = "" Then lstrSep = clsSty.Tag(vVF.Stys.mSty(0).mstrShortcut)
        ' Leading paragraph separators are removed one by one before the remaining sep tags become
        ' the style tag.
        Do While StrBeginsWith(lstrOld, "[sep][par][/sep]", True)
            lstrOld = Mid(lstrOld, Len("[sep][par][/sep]") + 1)
        Loop
        lstrOld = SReplace(lstrOld, "[sep]", lstrSep, False)
        lstrOld = SReplace(lstrOld, "[/sep]", lstrSep, False)
        lstrOld = NoGapRefs(lstrOld)
        mFillIns.AddFillIn(vintILang, clsFillIn.menuType.Undefined)
        ' mFillIns was reset above, so the newly added fill-in is index 1.
        With mFillIns.mFillIn(1)
            .meintType = clsFillIn.menuType.Translation
            .mstrGiven = lstrNewOD : .mstrCurrent = mFillIns.mFillIn(1).mstrGiven
            ' The right and choice ranges are 1 to N, or 0 to 0 when there are none.
            .mintRightMin = IIfSho(mFillIns.mintNFillRight = 0, 0, 1) : .mintRightMax = mFillIns.mintNFillRight
            .mintChoiceMin = IIfSho(mFillIns.mintNFillChoice = 0, 0, 1) : .mintChoiceMax = mFillIns.mintNFillChoice
            ' The scale is the size index distance between the input font size option and style 0.
            ' Example: indexes 5 and 3 give 2.
            .mintScaleAddOfCT(1) = gFontSizes.IndexOfSize(vOptionsOpt.msngRtfInputFontSize) - _
                                   gFontSizes.IndexOfSize(vVF.Stys.mSty(0).msngSize)
            .mintIVLinIndexPlus1 = -1 : .mshoPerc = -1 : .mblnPercByHAPI = False
            .mintLang = vintILang
            ' The expected solution is the collected original text of the "3" lines, passed
            ' through StyleSimplify.
            .mshoFate = 0 : .mstrSolve = StyleSimplify(lstrOld)
        End With
    End Sub
End Class
