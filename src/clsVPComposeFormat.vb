''' <summary>
''' Holds the complete output layout for an entry. It has a main line listing word and phrase parts,
''' add-info lines for words, phrases and gaps, and media lines for words and phrases, each a
''' clsVPComposeFormatLin, plus gap and media style settings that are stored as given. Callers
''' choose a mode for each line group (Train, Edit or EditSearch), and the matching SetLin method
''' fills that line with separators and an ordered list of element types. The lines' AddType calls
''' append and SetValues only overwrites the strings, so Clear must run before reconfiguring;
''' otherwise types from an earlier setup stay in front of the new ones. The phrase and gap add
''' lines, and in EditSearch the phrase media line, are copies of the word line that then get their
''' own brackets.
''' </summary>
Friend Class clsVPComposeFormat

    ''' <summary>
    ''' Marker string used as both prefix and separator by many types, and embedded in the Rig, Wro
    ''' and Puz prefixes; other classes read it through ExistingSep.
    ''' </summary>
    Const mstrEXISTING_SEP As String = "[=]"

    Friend mLinMain As clsVPComposeFormatLin
    Friend mLinAddOfWrd As clsVPComposeFormatLin
    Friend mLinAddOfPhr As clsVPComposeFormatLin
    Friend mLinAddOfGap As clsVPComposeFormatLin
    Friend mLinMediaOfWrd As clsVPComposeFormatLin
    Friend mLinMediaOfPhr As clsVPComposeFormatLin

    Friend mblnAllShow As Boolean, mstrAllPre As String, mstrAllPost As String
    ''' <summary>
    ''' Gap and media settings are only stored here, written as a group by SetGapStyle and
    ''' SetMedStyle; none of the line-building methods below uses them.
    ''' </summary>
    Friend mblnGapShow As Boolean, mblnGapStyAdd As Boolean, meintGapCont As clsVP.menuGapCont, meintGapStyle As clsVP.menuGapStyle, mstrGapPre As String, mstrGapPost As String
    Friend mblnMedShow As Boolean, mblnMedStyAdd As Boolean, meintMedStyle As clsVP.menuMedStyle, meintIPAStyle As clsVP.menuIPAStyle, mblnRemoveBracks As Boolean, meintSortStyle As clsVP.menuSortStyle, mstrNewSort As String

    ''' <summary>
    ''' Every line object is created up front, so Clear and the SetLin methods can call into them
    ''' without checking for Nothing.
    ''' </summary>
    Sub New()
        mLinMain = New clsVPComposeFormatLin
        mLinAddOfWrd = New clsVPComposeFormatLin
        mLinAddOfPhr = New clsVPComposeFormatLin
        mLinAddOfGap = New clsVPComposeFormatLin
        mLinMediaOfWrd = New clsVPComposeFormatLin
        mLinMediaOfPhr = New clsVPComposeFormatLin
    End Sub

    ''' <summary>
    ''' Resets each line's strings, type count and position fields; the type arrays keep their
    ''' slots, which later AddType calls overwrite.
    ''' </summary>
    Friend Sub Clear()
        mLinMain.Clear()
        mLinAddOfWrd.Clear()
        mLinAddOfPhr.Clear()
        mLinAddOfGap.Clear()
        mLinMediaOfWrd.Clear()
        mLinMediaOfPhr.Clear()
    End Sub

    Friend Sub SetGapStyle(ByVal vblnGapShow As Boolean, ByVal vblnGapStyAdd As Boolean, ByVal veintGapCont As clsVP.menuGapCont, ByVal veintGapStyle As clsVP.menuGapStyle, ByVal vstrGapPre As String, ByVal vstrGapPost As String)
        mblnGapShow = vblnGapShow
        mblnGapStyAdd = vblnGapStyAdd
        meintGapCont = veintGapCont
        meintGapStyle = veintGapStyle
        mstrGapPre = vstrGapPre
        mstrGapPost = vstrGapPost
    End Sub

    ''' <summary>
    ''' When omitted, brackets are removed, the sort style is Delete and the new sort string is
    ''' empty.
    ''' </summary>
    Friend Sub SetMedStyle(ByVal vblnMedShow As Boolean, ByVal vblnMedStyAdd As Boolean, ByVal veintMedStyle As clsVP.menuMedStyle, ByVal veintIPAStyle As clsVP.menuIPAStyle, Optional ByVal vblnRemoveBracks As Boolean = True, Optional ByVal veintSortStyle As clsVP.menuSortStyle = clsVP.menuSortStyle.Delete, Optional ByVal vstrNewSort As String = "")
        mblnMedShow = vblnMedShow
        mblnMedStyAdd = vblnMedStyAdd
        meintMedStyle = veintMedStyle
        meintIPAStyle = veintIPAStyle
        mblnRemoveBracks = vblnRemoveBracks
        meintSortStyle = veintSortStyle
        mstrNewSort = vstrNewSort
    End Sub

    ''' <summary>
    ''' Training main line: a word type and then a phrase type, each given a per-line matrix built
    ''' from vVEntry and its own matrix string.
    ''' </summary>
    Friend Sub SetLinMainForTrain(ByVal vVEntry As clsVEntry, ByVal vstrWrdMx As String, ByVal vstrPhrMx As String)
        mLinMain.SetValues(False, "", "", "")
        mLinMain.AddType(False, False, True, mstrEXISTING_SEP, mstrEXISTING_SEP, "", vstrWrdMx, vVEntry)
        mLinMain.AddType(True, False, True, mstrEXISTING_SEP, mstrEXISTING_SEP, "", vstrPhrMx, vVEntry)
    End Sub

    Friend Sub SetLinMainForEdit()
        'not vStys
        mLinMain.SetValues(False, "", "", "")
        ' Edit mode uses the wide range 1 to 1000000 instead of a matrix, so no entry is needed
        ' here.
        mLinMain.AddType(False, False, True, mstrEXISTING_SEP, mstrEXISTING_SEP, "", 1, 1000000)
        mLinMain.AddType(True, False, True, mstrEXISTING_SEP, mstrEXISTING_SEP, "", 1, 1000000)
    End Sub

    ''' <summary>
    ''' Only the searched parts are added; with both flags False the main line ends up with no types
    ''' at all.
    ''' </summary>
    Friend Sub SetLinMainForEditSearch(ByVal vblnSearchInWrd As Boolean, ByVal vblnSearchInPhr As Boolean)
        'not vStys
        mLinMain.SetValues(False, "", "", "")
        If vblnSearchInWrd Then
            mLinMain.AddType(False, False, True, mstrEXISTING_SEP, mstrEXISTING_SEP, "", 1, 1000000)
        End If
        If vblnSearchInPhr Then
            mLinMain.AddType(True, False, True, mstrEXISTING_SEP, mstrEXISTING_SEP, "", 1, 1000000)
        End If
    End Sub

    ''' <summary>
    ''' Training shows only Inf add entries, through the matrix overload with an empty matrix
    ''' string; that overload adds nothing for any other add kind.
    ''' </summary>
    Friend Sub SetLinAddForTrain(ByVal vStys As clsStys)
        mLinAddOfWrd.SetValues(False, vStys.meintComposeFormatWrdInf, "; ")
        mLinAddOfWrd.AddType(genuAT.Inf, False, True, mstrEXISTING_SEP, mstrEXISTING_SEP, "", "")
        ' Gap and phrase lines receive new copies of the word line's types; the phrase line then
        ' replaces its brackets with the phrase setting, keeping "; " as separator, while the gap
        ' line keeps the word brackets.
        mLinAddOfGap.CopyFrom(mLinAddOfWrd)
        mLinAddOfPhr.CopyFrom(mLinAddOfWrd)
        mLinAddOfPhr.SetValues(False, vStys.meintComposeFormatPhrInf, "; ")
    End Sub

    Friend Sub SetLinAddForEdit(ByVal vblnShowRig As Boolean, ByVal vblnShowWro As Boolean, ByVal vblnShowInf As Boolean, ByVal vblnShowPuz As Boolean, ByVal vStys As clsStys)
        ' With all four flags False nothing is set, so the add lines keep what they held before,
        ' which is empty after Clear.
        If vblnShowRig Or vblnShowWro Or vblnShowInf Or vblnShowPuz Then
            mLinAddOfWrd.SetValues(False, vStys.meintComposeFormatWrdInf, "; ")
            ' Rig, Wro and Puz each embed the marker inside their prefix; Wro and Puz separate
            ' multiple values with ", " rather than the marker.
            If vblnShowRig Then mLinAddOfWrd.AddType(genuAT.Rig, False, True, "= [=]", mstrEXISTING_SEP, "", 1, 1000000)
            If vblnShowWro Then mLinAddOfWrd.AddType(genuAT.Wro, False, True, Ty("nicht:§05808§") & " [=]", ", ", "", 1, 1000000)
            If vblnShowInf Then mLinAddOfWrd.AddType(genuAT.Inf, False, True, mstrEXISTING_SEP, mstrEXISTING_SEP, "", 1, 1000000)
            If vblnShowPuz Then mLinAddOfWrd.AddType(genuAT.Puz, False, True, "# [=]", ", ", "", 1, 1000000)
            ' Copies are taken after all selected types are added, so word, gap and phrase lines
            ' list the same kinds in the same order.
            mLinAddOfGap.CopyFrom(mLinAddOfWrd)
            mLinAddOfPhr.CopyFrom(mLinAddOfWrd)
            mLinAddOfPhr.SetValues(False, vStys.meintComposeFormatPhrInf, "; ")
        End If
    End Sub

    Friend Sub SetLinAddForEditSearch(ByVal vStys As clsStys)
        ' Search always shows all four add kinds.
        SetLinAddForEdit(True, True, True, True, vStys)
    End Sub

    Friend Sub SetLinMediaForTrain(ByVal vblnHapiUse As Boolean, ByVal vblnShowIPA As Boolean, ByVal vblnHideIPAPhr As Boolean, ByVal vblnShowAud As Boolean, ByVal vStys As clsStys)
        ' Both media lines use one order: PhoHAPI and Aud flagged at-beginning, then the optional
        ' IPA, then Pic, Vid and Txt. IPA also needs installed IPA character support.
        With mLinMediaOfWrd
            .SetValues(False, "", "", "")
            If vblnHapiUse Then .AddType(genuMTView.PhoHAPI, False, True, "", "", "", True)
            If vblnShowAud Then .AddType(genuMTView.Aud, False, True, "", "", "", True)
            If vblnShowIPA And gInstallInfo.mblnIPACharsSupported Then .AddTypePhoIPA(False, True, False, vStys.meintComposeFormatWrdIpa, "; ", False)
            .AddType(genuMTView.Pic, False, True, "", "", "", False)
            .AddType(genuMTView.Vid, False, True, "", "", "", False)
            .AddType(genuMTView.Txt, False, True, "", "", "", False)
        End With
        With mLinMediaOfPhr
            .SetValues(False, "", "", "")
            If vblnHapiUse Then .AddType(genuMTView.PhoHAPI, False, True, "", "", "", True)
            If vblnShowAud Then .AddType(genuMTView.Aud, False, True, "", "", "", True)
            ' Phrase IPA is also left out when vblnHideIPAPhr is set.
            If vblnShowIPA And Not vblnHideIPAPhr And gInstallInfo.mblnIPACharsSupported Then .AddTypePhoIPA(False, True, True, vStys.meintComposeFormatPhrIpa, "; ", False)
            .AddType(genuMTView.Pic, False, True, "", "", "", False)
            .AddType(genuMTView.Vid, False, True, "", "", "", False)
            .AddType(genuMTView.Txt, False, True, "", "", "", False)
        End With
    End Sub

    ''' <summary>
    ''' Same order as in training, but PhoHAPI, Aud, Pic, Vid and Txt depend on a single flag,
    ''' independent of the IPA flag.
    ''' </summary>
    Friend Sub SetLinMediaForEdit(ByVal vblnShowMedSymbols As Boolean, ByVal vblnShowIPA As Boolean, ByVal vStys As clsStys)
        With mLinMediaOfWrd
            .SetValues(False, "", "", "")
            If vblnShowMedSymbols Then
                .AddType(genuMTView.PhoHAPI, False, True, "", "", "", True)
                .AddType(genuMTView.Aud, False, True, "", "", "", True)
            End If
            If vblnShowIPA And gInstallInfo.mblnIPACharsSupported Then .AddTypePhoIPA(False, True, False, vStys.meintComposeFormatWrdIpa, "; ", False)
            If vblnShowMedSymbols Then
                .AddType(genuMTView.Pic, False, True, "", "", "", False)
                .AddType(genuMTView.Vid, False, True, "", "", "", False)
                .AddType(genuMTView.Txt, False, True, "", "", "", False)
            End If
        End With
        With mLinMediaOfPhr
            .SetValues(False, "", "", "")
            If vblnShowMedSymbols Then
                .AddType(genuMTView.PhoHAPI, False, True, "", "", "", True)
                .AddType(genuMTView.Aud, False, True, "", "", "", True)
            End If
            If vblnShowIPA And gInstallInfo.mblnIPACharsSupported Then .AddTypePhoIPA(False, True, True, vStys.meintComposeFormatPhrIpa, "; ", False)
            If vblnShowMedSymbols Then
                .AddType(genuMTView.Pic, False, True, "", "", "", False)
                .AddType(genuMTView.Vid, False, True, "", "", "", False)
                .AddType(genuMTView.Txt, False, True, "", "", "", False)
            End If
        End With
    End Sub

    ''' <summary>
    ''' Search lists every media kind with "; " between values, and square brackets for the line
    ''' from the word IPA setting; PhoIPA is added last as a plain type with empty prefix and
    ''' suffix, unlike AddTypePhoIPA.
    ''' </summary>
    Friend Sub SetLinMediaForEditSearch(ByVal vStys As clsStys)
        With mLinMediaOfWrd
            .SetValues(False, vStys.meintComposeFormatWrdIpa, "; ", True)
            .AddType(genuMTView.Aud, False, True, "", "; ", "", False)
            .AddType(genuMTView.Pic, False, True, "", "; ", "", False)
            .AddType(genuMTView.Vid, False, True, "", "; ", "", False)
            .AddType(genuMTView.Txt, False, True, "", "; ", "", False)
            .AddType(genuMTView.PhoIPA, False, True, "", "; ", "", False)
        End With
        ' Phrase line takes copies of the word types and its brackets from the phrase IPA setting.
        mLinMediaOfPhr.CopyFrom(mLinMediaOfWrd)
        mLinMediaOfPhr.SetValues(False, vStys.meintComposeFormatPhrIpa, "; ", True)
    End Sub

    ''' <summary>
    ''' Lets other classes use the marker without repeating the string.
    ''' </summary>
    Friend Shared Function ExistingSep() As String
        Return mstrEXISTING_SEP
    End Function

End Class
