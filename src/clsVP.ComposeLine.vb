' Builds the pre-print sequence for one parsed line: every piece of output is appended to mPrePrin
' through ComposeEnterNewPrePrin, and mintNPrePrin counts the entries. ComposeLin emits the line
' separator and the leading media. It then scans the text for [gapN]...[/gap] markup, handing
' shown gaps to ComposeGap and flattening the rest, may replace the remaining text with a fill-in,
' and ends with trailing media and additions. ComposeSep and ComposeText cut strings at
' [tab]/[par] and [sty ...] markers, moving the shared clsParCol counters and the style index.
' ComposeMed may set mintNPrePrin back to drop its bracketing strings, and rintIFillIn is passed
' by reference so gaps and lines take fill-in numbers in output order.
Option Compare Binary
Option Explicit On 

Imports System.IO.Path
Imports VB = Microsoft.VisualBasic

Partial Friend Class clsVP

    ''' <summary>
    ''' Output order is fixed: separator, media at the beginning, text with its gaps, media at the
    ''' end, then additions. rintIFillIn is advanced once for each gap that takes a fill-in, or once
    ''' for the line itself when no gap took one.
    ''' </summary>
    Private Sub ComposeLin(ByVal vFormat As clsVPComposeFormat, _
                           ByVal vFormatLinMain As clsVPComposeFormatLin, ByVal vLinMainType As clsVPComposeFormatType, _
                           ByVal veintGapWizard As menuGapWizard, _
                           ByVal veintCont As clsAbf.menuCont, _
                           ByVal vFillIns As clsFillIns, ByRef rintIFillIn As Integer, _
                           ByVal veintStyAdd0 As menuStyAdd, _
                           ByVal vParCol As clsParCol, _
                           ByVal veintBlock As clsAbf.menuBlock, _
                           ByVal vVLin As clsVLin, _
                           ByVal veintVisibility As menuComposeVisibility, _
                           ByVal vSWLang As clsLanguage)

        Dim strRed As String    'red character string
        Dim blnGapEntered As Boolean
        Dim intIGap As Integer  'gap index
        Dim intPos As Integer   'position
        Dim intPosBrack As Integer
        Dim intPosPost As Integer
        Dim strText As String

        ' With a format type given, ComposeSep uses the type's Pre string on the first loop
        ' iteration and its Mid string on later ones. vVLin.mstrSepText is placed where the marker
        ' stands.
        ComposeSep(vFormat, vVLin.mstrSepText, vLinMainType, _
                   vFillIns, veintStyAdd0, menuStyAdd.None, menuStyAdd.Sep, _
                   vParCol, menuField.Main, vVLin, Nothing, Nothing, Nothing, _
                   modMain.genuMTView.Unknown, _
                   0, True, veintVisibility = menuComposeVisibility.LeaveEmptySpace)

        '.mintLoopPos2 includes record loop and line loop
        If vLinMainType.mintILoop = vLinMainType.mintLoopMin Then
            ' mintNPrePrin + 1 is the index the next entry will get, because
            ' ComposeEnterNewPrePrin increments before storing. The position therefore points just
            ' past the separator, and it is set only on the first loop iteration.
            vFormatLinMain.mintLoopPos2 = mintNPrePrin + 1
        End If

        If vFormat.mblnMedShow Then
            ComposeMed(vFormat, True, _
                       vFillIns, veintStyAdd0, menuStyAdd.None, _
                       vParCol, veintBlock, menuField.Main, vVLin, Nothing, Nothing, 0, _
                       True, veintVisibility = menuComposeVisibility.LeaveEmptySpace)
        End If

        '1. insert gaps
        strText = vVLin.mstrText
        ' Set by ComposeGap when a gap claims a fill-in. The line-level fill-in in step 2 is then
        ' skipped, so one line never uses two fill-in numbers for the same text.
        blnGapEntered = False
        ' Each pass removes the handled gap's markup from strText, and the next search starts
        ' again from the front. Example "ab[gap2]cd[/gap]ef": intPos=3, intPosBrack=8,
        ' intPosPost=11, gap index "2", gap text "cd".
        intPos = InStr(strText, "[gap")
        Do Until intPos = 0
            intPosBrack = InStr(intPos + "[gap".Length, strText, "]")
            intPosPost = InStr(intPosBrack + 1, strText, "[/gap]")
            ' The characters between "[gap" and the closing "]" give the gap index, converted by
            ' DataInt with 0 as the second argument.
            intIGap = DataInt(Mid(strText, intPos + "[gap".Length, intPosBrack - (intPos + "[gap".Length)), 0)

            Dim VGap As clsVGap
            Dim strGapText As String

            ' The index comes from the markup, so VGap can be Nothing; such a gap falls to the
            ' flattening branch below.
            VGap = vVLin.mVGap(intIGap)
            strGapText = Mid(strText, intPosBrack + 1, intPosPost - intPosBrack - 1)

            ' And binds tighter than Or, so content qualifies when it is FormOrGap, or when it is
            ' Translation that is not AskedFor. On top of that, the gap object must exist and the
            ' format must show gaps.
            If Not VGap Is Nothing _
            And vFormat.mblnGapShow _
            And (veintCont = clsAbf.menuCont.FormOrGap _
                Or veintCont = clsAbf.menuCont.Translation _
                And Not veintVisibility = menuComposeVisibility.AskedFor) Then
                Dim strStyle As String

                ' Read before strText is cut, because intPos is only valid in the current string.
                strStyle = StyleAt(strText, intPos, "0")
                If intPos > 1 Then
                    ' Text before the gap is emitted first so entries keep their order in the
                    ' line.
                    ComposeText(vFormat, vFillIns, Left(strText, intPos - 1), "", _
                                veintStyAdd0, menuStyAdd.None, menuStyAdd.None, _
                                vParCol, menuCont.Text, _
                                menuField.Main, vVLin, Nothing, Nothing, Nothing, modMain.genuMTView.Unknown, _
                                0, True, veintVisibility = menuComposeVisibility.LeaveEmptySpace)
                End If
                ' The rest after [/gap] is prefixed with the style tag in force at the closing
                ' marker. Once the earlier part is cut away, that text keeps its style.
                strText = clsSty.Tag(StyleAt(strText, intPosPost, "0")) & Mid(strText, intPosPost + "[/gap]".Length)

                ComposeGap(vFormat, vLinMainType, _
                           veintGapWizard, _
                           vFillIns, rintIFillIn, _
                           strGapText, _
                           strStyle, veintStyAdd0, vParCol, _
                           veintBlock, vVLin, VGap, veintVisibility, vSWLang, blnGapEntered)
            Else    'filter gaps which are not in form
                ' For a gap that is not shown, only the markup is dropped and its text stays
                ' inline. In the example the result is "abcdef".
                strText = Left(strText, intPos - 1) _
                        & strGapText _
                        & Mid(strText, intPosPost + "[/gap]".Length)
            End If
            intPos = InStr(strText, "[gap")
        Loop

        '2. insert fill-ins
        Dim intIFillInDisp As Integer
        ' Mark string passed to ComposeText as vstrRed, consumed character by character alongside
        ' the text.
        Dim strRedFillIn As String

        intIFillInDisp = 0
        strRedFillIn = ""
        ' By VB precedence, the wizard must be on, fill-ins must exist and no gap may have claimed
        ' one. In addition, either the content is Translation on a Normal line that is AskedFor,
        ' or the line is of Form type, whatever the content.
        If veintGapWizard > 0 AndAlso vFillIns.mintNFillIn > 0 _
        And Not blnGapEntered _
        And (veintCont = clsAbf.menuCont.Translation _
            And (vVLin.Type = clsVLin.menuType.Normal _
                And veintVisibility = menuComposeVisibility.AskedFor) _
            Or vVLin.Type = clsVLin.menuType.Form _
            Or veintCont = clsAbf.menuCont.FormOrGap _
            And vVLin.Type = clsVLin.menuType.Form) Then
            ' The shared counter is advanced, and intIFillInDisp tags the emitted entries with
            ' this fill-in's number.
            rintIFillIn = rintIFillIn + 1
            intIFillInDisp = rintIFillIn
            Dim FillIn As clsFillIn

            ' In CreateFillIns mode the fill-in is first calculated from the line text. The given
            ' text comes from the first element of the first addition type when HasGiv is set, and
            ' is otherwise reset to empty.
            If veintGapWizard = menuGapWizard.CreateFillIns Then
                FillIn = vFillIns.mFillIn(rintIFillIn)
                If vVLin.mVAdds.HasGiv Then
                    FillIn.mstrGiven = vVLin.mVAdds.mType(0).mElem(0).SepTextAndText
                Else
                    FillIn.mstrGiven = ""
                End If
                Dim strGiven As String 'Given
                strGiven = StyleAtBeginning(strText)
                FillIn.Calc(strText, mComposeFillIn, _
                            vFillIns, vVLin.mVMeds, vVLin.mVAdds, vLinMainType.mintILoop, mComposeOpts, _
                            veintVisibility, strGiven, vSWLang, True, mVEntry.mintILang)
            End If

            strRed = ""
            ' If the counter has run past mintNFillIn, the display number falls back to 0 and
            ' strText stays as left by the gap step.
            If rintIFillIn <= vFillIns.mintNFillIn Then
                FillIn = vFillIns.mFillIn(rintIFillIn)
                ' ViewFull and ViewEmpty fix the content. Otherwise the format's meintGapCont
                ' chooses between blank, the current entry, or the solution.
                Select Case FillIn.meintType
                    Case clsFillIn.menuType.ViewFull
                        strText = FillIn.mstrSolve
                    Case clsFillIn.menuType.ViewEmpty
                        strText = ""
                    Case Else
                        Select Case vFormat.meintGapCont
                            Case menuGapCont.Empty
                                strText = ""
                            Case menuGapCont.Current
                                strText = FillIn.mstrCurrent
                                ' Only a solved current entry gets marks. Where styles support
                                ' reverse and the mark is not blank, the marks are recomputed by
                                ' ComposeLinTurnRed against the text.
                                If FillIn.mblnSolved Then
                                    strRedFillIn = FillIn.mstrSpChMark
                                    If mStys.HasReverse AndAlso Not String.IsNullOrEmpty(Trim(strRedFillIn)) Then
                                        strRedFillIn = ComposeLinTurnRed(strText, strRedFillIn)
                                    End If
                                End If
                            Case menuGapCont.Solution
                                strText = FillIn.mstrSolve
                        End Select
                End Select
                ' For blank content the solution's first style is kept as the prefix used just
                ' below.
                If String.IsNullOrEmpty(strText) Then
                    strRed = FillIn.SolveFirstStyle
                End If
            Else
                intIFillInDisp = 0
            End If
            ' Blank text on a line without a picture becomes strRed plus one space, so the line
            ' still produces an entry. With a picture it stays empty and no text entry is made.
            If String.IsNullOrEmpty(strText) And Not vVLin.mVMeds.HasPic Then
                strText = strRed & " "
            End If
        End If
        ' intIFillInDisp is 0 when no fill-in applies, so plain text carries no fill-in number.
        If Not String.IsNullOrEmpty(strText) Then
            ComposeText(vFormat, vFillIns, _
                        strText, strRedFillIn, _
                        veintStyAdd0, menuStyAdd.None, menuStyAdd.None, _
                        vParCol, menuCont.Text, menuField.Main, vVLin, Nothing, Nothing, Nothing, _
                        modMain.genuMTView.Unknown, intIFillInDisp, _
                        True, veintVisibility = menuComposeVisibility.LeaveEmptySpace)
        End If
        ' Second media pass, with vblnIsAtBeginning False, for media types placed after the text.
        If vFormat.mblnMedShow Then
            ComposeMed(vFormat, False, _
                       vFillIns, veintStyAdd0, menuStyAdd.None, _
                       vParCol, veintBlock, menuField.Main, vVLin, Nothing, Nothing, 0, _
                       True, veintVisibility = menuComposeVisibility.LeaveEmptySpace)
        End If

        ' The line's own additions come last, after any trailing media.
        ComposeAdd(vFormat, vFillIns, _
                   veintStyAdd0, menuStyAdd.None, vParCol, _
                   veintBlock, vVLin, Nothing, vVLin.mVAdds, _
                   0, veintVisibility = menuComposeVisibility.LeaveEmptySpace)

    End Sub

    ''' <summary>
    ''' The gap's content is decided first, then emitted in a fixed order: GapPre, leading media,
    ''' text, trailing media, additions, GapPost. vstrText is overwritten with the content chosen.
    ''' </summary>
    Private Sub ComposeGap(ByVal vFormat As clsVPComposeFormat, _
                           ByVal vLinMainType As clsVPComposeFormatType, _
                           ByVal veintGapWizard As menuGapWizard, _
                           ByVal vFillIns As clsFillIns, ByRef rintIFillIn As Integer, _
                           ByVal vstrText As String, ByVal vstrStyle As String, _
                           ByVal veintStyAdd0 As menuStyAdd, _
                           ByVal vParCol As clsParCol, _
                           ByVal veintBlock As clsAbf.menuBlock, _
                           ByVal vVLin As clsVLin, _
                           ByVal vVGap As clsVGap, _
                           ByVal veintVisibility As menuComposeVisibility, _
                           ByVal vSWLang As clsLanguage, _
                           ByRef rblnGapEntered As Boolean)

        Dim intIFillInDisp As Integer
        Dim FillIn As clsFillIn

        ' Gaps on Comment and GeneralComment lines never take a fill-in number. Setting
        ' rblnGapEntered tells ComposeLin not to take one for the whole line.
        If veintGapWizard > 0 AndAlso vFillIns.mintNFillIn > 0 _
        And Not vVLin.Type = clsVLin.menuType.Comment _
        And Not vVLin.Type = clsVLin.menuType.GeneralComment Then
            rblnGapEntered = True
            rintIFillIn = rintIFillIn + 1
            intIFillInDisp = rintIFillIn
            If veintGapWizard = menuGapWizard.CreateFillIns Then
                FillIn = vFillIns.mFillIn(rintIFillIn)
                If vVGap.mVAdds.HasGiv Then
                    FillIn.mstrGiven = vVGap.mVAdds.mType(0).mElem(0).SepTextAndText
                Else
                    FillIn.mstrGiven = ""
                End If

                Dim strGiven As String
                ' vstrStyle is the style in force at the gap's opening marker, turned into a tag
                ' for Calc.
                strGiven = clsSty.Tag(vstrStyle)
                FillIn.Calc(vstrText, mComposeFillIn, _
                            vFillIns, vVGap.mVMeds, vVGap.mVAdds, vLinMainType.mintILoop, mComposeOpts, _
                            veintVisibility, strGiven, vSWLang, True, mVEntry.mintILang)

            End If
            ' Content is chosen the same way as for a line fill-in, but without any mark string.
            If rintIFillIn <= vFillIns.mintNFillIn Then
                FillIn = vFillIns.mFillIn(rintIFillIn)
                Select Case FillIn.meintType
                    Case clsFillIn.menuType.ViewFull
                        vstrText = FillIn.mstrSolve
                    Case clsFillIn.menuType.ViewEmpty
                        vstrText = ""
                    Case Else
                        Select Case vFormat.meintGapCont
                            Case menuGapCont.Empty
                                vstrText = ""
                            Case menuGapCont.Current
                                vstrText = FillIn.mstrCurrent
                            Case menuGapCont.Solution
                                vstrText = FillIn.mstrSolve
                        End Select
                End Select
            Else
                ' Past the last fill-in, the gap's own text is shown with the style tag that was
                ' in force at its start.
                intIFillInDisp = 0
                vstrText = clsSty.Tag(vstrStyle) _
                           & vstrText
            End If
        Else
            ' Without a fill-in: Empty gives blank, Current gives only the text of the first given
            ' addition if there is one, and Solution gives the styled gap text.
            intIFillInDisp = 0
            Select Case vFormat.meintGapCont
                Case menuGapCont.Empty
                    vstrText = ""
                Case menuGapCont.Current
                    'can not be appended even if wizard and comment type
                    vstrText = ""
                    If Not vVGap.mVAdds Is Nothing Then
                        If vVGap.mVAdds.HasGiv Then
                            vstrText = vVGap.mVAdds.mType(0).mElem(0).mstrText
                        End If
                    End If
                Case menuGapCont.Solution
                    vstrText = clsSty.Tag(vstrStyle) _
                               & vstrText
            End Select
        End If

        ' GapPre is emitted as separator text with Sep as third style addition and fill-in number
        ' 0.
        If Not vFormat.mstrGapPre = "" Then
            ComposeText(vFormat, vFillIns, vFormat.mstrGapPre, "", veintStyAdd0, menuStyAdd.None, menuStyAdd.Sep, _
                        vParCol, menuCont.TextSep, _
                        menuField.Gap, vVLin, vVGap, Nothing, Nothing, _
                        modMain.genuMTView.Unknown, 0, True, _
                        veintVisibility = menuComposeVisibility.LeaveEmptySpace)
        End If

        Dim intStyAddM As menuStyAdd

        ' MainGap is applied to media, text and additions only, not to GapPre or GapPost.
        If vFormat.mblnGapStyAdd Then
            intStyAddM = menuStyAdd.MainGap
        Else
            intStyAddM = menuStyAdd.None
        End If

        If vFormat.mblnMedShow Then
            ComposeMed(vFormat, True, _
                       vFillIns, veintStyAdd0, intStyAddM, _
                       vParCol, veintBlock, menuField.Gap, vVLin, vVGap, Nothing, 0, _
                       True, veintVisibility = menuComposeVisibility.LeaveEmptySpace)
        End If
        ' This call is made even when vstrText is empty. ComposeText then still makes one entry
        ' for a left-to-right style, carrying intIFillInDisp, so an empty fill-in keeps a slot in
        ' the output.
        ComposeText(vFormat, vFillIns, vstrText, "", _
                    veintStyAdd0, intStyAddM, menuStyAdd.None, _
                    vParCol, menuCont.Text, _
                    menuField.Gap, vVLin, vVGap, Nothing, Nothing, _
                    modMain.genuMTView.Unknown, _
                    intIFillInDisp, True, veintVisibility = menuComposeVisibility.LeaveEmptySpace)
        If vFormat.mblnMedShow Then
            ComposeMed(vFormat, False, _
                       vFillIns, veintStyAdd0, intStyAddM, _
                       vParCol, veintBlock, menuField.Gap, vVLin, vVGap, Nothing, 0, _
                       True, veintVisibility = menuComposeVisibility.LeaveEmptySpace)
        End If
        ComposeAdd(vFormat, vFillIns, _
                   veintStyAdd0, intStyAddM, vParCol, _
                   veintBlock, vVLin, vVGap, vVGap.mVAdds, _
                   0, veintVisibility = menuComposeVisibility.LeaveEmptySpace)

        If Not vFormat.mstrGapPost = "" Then
            ComposeText(vFormat, vFillIns, vFormat.mstrGapPost, "", veintStyAdd0, menuStyAdd.None, menuStyAdd.Sep, _
                        vParCol, menuCont.TextSep, _
                        menuField.Gap, vVLin, vVGap, Nothing, Nothing, _
                        modMain.genuMTView.Unknown, 0, True, _
                        veintVisibility = menuComposeVisibility.LeaveEmptySpace)
        End If
    End Sub

    ''' <summary>
    ''' Entries are stored from index mintNPrePrin + 1 onward. When that passes the capacity
    ''' mintMPrePrin, ReDimPrePrin is asked for 20 more slots than needed, so growth does not happen
    ''' on every entry.
    ''' </summary>
    Private Sub ComposeEnterNewPrePrin(ByVal vNewPrePrin As clsPrePrin)
        mintNPrePrin = mintNPrePrin + 1
        If mintMPrePrin < mintNPrePrin Then
            ReDimPrePrin(mintNPrePrin + 20)
        End If
        mPrePrin(mintNPrePrin) = vNewPrePrin
    End Sub

    Private Sub ComposeSep(ByVal vFormat As clsVPComposeFormat, _
                           ByVal vstrSepText As String, _
                           ByVal vFormatType As clsVPComposeFormatType, _
                           ByVal vFillIns As clsFillIns, _
                           ByVal veintStyAdd0 As menuStyAdd, _
                           ByVal veintStyAdd1 As menuStyAdd, _
                           ByVal veintStyAdd2 As menuStyAdd, _
                           ByVal vParCol As clsParCol, _
                           ByVal veintField As menuField, _
                           ByVal vVLin As clsVLin, _
                           ByVal vVGap As clsVGap, _
                           ByVal vVAddElem As clsVAddElem, _
                           ByVal vVMedElem As clsVMedElem, _
                           ByVal veintMedTypeView As modMain.genuMTView, _
                           ByVal vintFillIn As Integer, _
                           ByVal vblnVisible As Boolean, _
                           ByVal vblnLeaveEmptySpace As Boolean)
        Dim intPos As Integer
        Dim strSep As String
        ' Without a format type the separator text is emitted as is. With one, an empty Pre or Mid
        ' string suppresses the separator entirely, including vstrSepText.
        If vFormatType Is Nothing Then
            strSep = vstrSepText
        Else
            strSep = IIfStr(vFormatType.mintILoop = vFormatType.mintLoopMin, _
                            vFormatType.mstrPre, vFormatType.mstrMid)
            If strSep = "" Then Exit Sub
            intPos = InStr(strSep, clsVPComposeFormat.ExistingSep, vbBinaryCompare)
            If intPos > 0 Then
                ' Three characters starting at the marker position are replaced by vstrSepText.
                strSep = Left(strSep, intPos - 1) & vstrSepText & Mid(strSep, intPos + 3)
            End If
        End If

        ' The string is consumed from the left at whichever of [tab] or [par] comes first. Example
        ' "a[tab]b[par]c": "a" is emitted and the column advances, then "b" is emitted and a new
        ' paragraph starts at column 0, then "c" is emitted.
        Do Until strSep = ""
            Dim intPosPar As Integer
            Dim intPosTab As Integer

            intPosPar = InStr(strSep, "[par]")
            intPosTab = InStr(strSep, "[tab]")
            If intPosTab = 0 And intPosPar = 0 Then
                If strSep <> "" Then
                    ComposeText(vFormat, vFillIns, strSep, "", _
                                veintStyAdd0, veintStyAdd1, veintStyAdd2, _
                                vParCol, menuCont.TextSep, veintField, vVLin, vVGap, vVAddElem, vVMedElem, veintMedTypeView, _
                                vintFillIn, vblnVisible, vblnLeaveEmptySpace)
                End If
                strSep = ""

            ElseIf (intPosTab > 0 And (intPosTab < intPosPar Or intPosPar = 0)) Then
                If intPosTab > 1 Then
                    ComposeText(vFormat, vFillIns, Left(strSep, intPosTab - 1), "", _
                                veintStyAdd0, veintStyAdd1, veintStyAdd2, _
                                vParCol, menuCont.TextSep, veintField, vVLin, vVGap, vVAddElem, vVMedElem, veintMedTypeView, _
                                vintFillIn, vblnVisible, vblnLeaveEmptySpace)
                End If
                ' 5 is the length of "[tab]"; the same holds for "[par]" below.
                strSep = Mid(strSep, intPosTab + 5)
                With vParCol
                    .mintCol = .mintCol + 1
                End With

            Else
                If intPosPar > 1 Then
                    ComposeText(vFormat, vFillIns, Left(strSep, intPosPar - 1), "", _
                                veintStyAdd0, veintStyAdd1, veintStyAdd2, _
                                vParCol, menuCont.TextSep, veintField, vVLin, vVGap, vVAddElem, vVMedElem, veintMedTypeView, _
                                vintFillIn, vblnVisible, vblnLeaveEmptySpace)
                End If
                strSep = Mid(strSep, intPosPar + 5)
                With vParCol
                    If .mintCol > 0 _
                    And (Not vVAddElem Is Nothing _
                        Or Not vVMedElem Is Nothing) Then  'not after ComposeText because of headlines
                        ' The paragraph break becomes a leading space, so the element stays in its
                        ' current column. If nothing followed, the next pass emits just that
                        ' space.
                        strSep = " " & strSep
                    Else
                        .mintPar = .mintPar + 1
                        vParCol.mintCol = 0
                    End If

                End With
            End If
        Loop

    End Sub

    ''' <summary>
    ''' Text is cut at [sty shortcut] tags. Each run is stored with the current style index, and
    ''' vstrRed is consumed in step, one mark per text character.
    ''' </summary>
    Private Sub ComposeText(ByVal vFormat As clsVPComposeFormat, _
                            ByVal vFillIns As clsFillIns, _
                            ByVal vstrText As String, ByVal vstrRed As String, _
                            ByVal veintStyAdd0 As menuStyAdd, _
                            ByVal veintStyAdd1 As menuStyAdd, _
                            ByVal veintStyAdd2 As menuStyAdd, _
                            ByVal vParCol As clsParCol, _
                            ByVal veintCont As menuCont, _
                            ByVal veintField As menuField, _
                            ByVal vVLin As clsVLin, _
                            ByVal vVGap As clsVGap, _
                            ByVal vVAddElem As clsVAddElem, _
                            ByVal vVMedElem As clsVMedElem, _
                            ByVal veintMedTypeView As modMain.genuMTView, _
                            ByVal vintFillIn As Integer, _
                            ByVal vblnVisible As Boolean, _
                            ByVal vblnLeaveEmptySpace As Boolean)

        Dim intPos As Integer
        Dim blnFillIn As Boolean
        ' Style 0 applies to text before the first tag.
        Dim vStyI As Integer

        vStyI = 0
        Do
            ' Only a tag at position 1 changes the style; earlier text is emitted first. Example
            ' "ab[sty x]cd": "ab" goes out with style 0, then the tag sets the style from "x",
            ' then "cd" goes out with it.
            intPos = InStr(vstrText, "[sty ")

            If intPos = 1 Then
                intPos = intPos + "[sty ".Length
                Dim intPos2 As Integer
                Dim StyleA As String

                intPos2 = InStr(intPos, vstrText, "]")
                StyleA = Mid(vstrText, intPos, intPos2 - intPos)
                vStyI = mStys.StyIndOfShortcut(StyleA, 0)
                vstrText = Mid(vstrText, intPos2 + 1)
            Else
                Dim strSty As String
                Dim strText As String
                If intPos = 0 Then
                    strText = vstrText
                    vstrText = ""
                Else
                    strText = Left(vstrText, intPos - 1)
                    vstrText = Mid(vstrText, intPos)
                End If
                ' [srt] handling and bracket removal apply only to real text, never to separator
                ' strings (TextSep).
                If veintCont = menuCont.Text Then
                    Select Case vFormat.meintSortStyle
                        Case menuSortStyle.Delete
                            strText = SReplace(strText, "[srt]", "", False)
                        Case menuSortStyle.Replace
                            strText = SReplace(strText, "[srt]", vFormat.mstrNewSort, False)
                    End Select

                    If vFormat.mblnRemoveBracks Then
                        strText = RemoveBr(strText)
                    End If
                End If
                ' The marks for this run are the next Len(strText) characters of vstrRed, measured
                ' after the [srt] and bracket changes above.
                strSty = Left(vstrRed, Len(strText))
                If Not String.IsNullOrEmpty(strSty) Then
                    vstrRed = Mid(vstrRed, strSty.Length + 1)
                End If
                ' A left-to-right style gives one entry, even for empty text. A right-to-left
                ' style splits off leading and trailing space runs as separate entries and emits
                ' nothing for empty text.
                If Not mStys.mSty(vStyI).mblnRightToLeft Then
                    ComposeEnterNewPrePrin(New clsPrePrin(strText, strSty, vStyI, _
                                                          veintStyAdd0, veintStyAdd1, veintStyAdd2, _
                                                          vParCol.mintPar, vParCol.mintCol, veintCont, veintField, _
                                                          vVLin, vVGap, vVAddElem, Nothing, modMain.genuMTView.Unknown, _
                                                          vintFillIn, vblnVisible, vblnLeaveEmptySpace))
                ElseIf Not String.IsNullOrEmpty(strText) Then 'eliminate no insertion and empty lin-add styled words before text
                    Dim intPosSpace As Integer

                    ' The count from CharCountLeft decides how many leading characters form the
                    ' first entry. The marks are trimmed by the same count.
                    intPosSpace = CharCountLeft(strText, " "c)
                    If intPosSpace > 0 Then
                        ComposeEnterNewPrePrin(New clsPrePrin( _
                                                Left(strText, intPosSpace), Left(strSty, intPosSpace), _
                                                vStyI, _
                                                veintStyAdd0, veintStyAdd1, veintStyAdd2, _
                                                vParCol.mintPar, vParCol.mintCol, veintCont, veintField, vVLin, vVGap, vVAddElem, Nothing, _
                                                modMain.genuMTView.Unknown, _
                                                vintFillIn, _
                                                vblnVisible, vblnLeaveEmptySpace))
                        strText = Mid(strText, intPosSpace + 1)
                        If Len(strSty) > intPosSpace Then
                            strSty = Mid(strSty, intPosSpace + 1)
                        Else
                            strSty = ""
                        End If
                    End If
                    Dim intPosSpace2 As Integer
                    Dim strText2 As String
                    Dim strSt2 As String

                    strText2 = ""
                    strSt2 = ""
                    ' Trailing spaces are held back and emitted after the core text, each part
                    ' with its matching slice of marks.
                    intPosSpace2 = CharCountRight(strText, " "c)
                    If intPosSpace2 > 0 Then
                        strText2 = Right(strText, intPosSpace2)
                        strSt2 = Right(strSty, intPosSpace2)
                        strText = Left(strText, Len(strText) - intPosSpace2)
                        If Len(strSty) > intPosSpace2 Then
                            strSty = Left(strSty, Len(strSty) - intPosSpace2)
                        Else
                            strSty = ""
                        End If
                    End If
                    If Not String.IsNullOrEmpty(strText) Then
                        ComposeEnterNewPrePrin(New clsPrePrin(strText, strSty, vStyI, _
                                                              veintStyAdd0, veintStyAdd1, veintStyAdd2, _
                                                              vParCol.mintPar, vParCol.mintCol, veintCont, veintField, vVLin, vVGap, vVAddElem, Nothing, modMain.genuMTView.Unknown, vintFillIn, vblnVisible, vblnLeaveEmptySpace))
                    End If
                    If intPosSpace2 > 0 Then
                        ComposeEnterNewPrePrin(New clsPrePrin(strText2, strSt2, vStyI, _
                                                              veintStyAdd0, veintStyAdd1, veintStyAdd2, _
                                                              vParCol.mintPar, vParCol.mintCol, veintCont, veintField, vVLin, vVGap, vVAddElem, Nothing, modMain.genuMTView.Unknown, vintFillIn, vblnVisible, vblnLeaveEmptySpace))
                    End If
                End If
                ' At least one run has now been handled. With a nonzero vintFillIn, input
                ' consisting only of style tags still loops once more and emits an empty run
                ' carrying the fill-in number; with 0 it emits nothing.
                blnFillIn = True
            End If
        Loop Until String.IsNullOrEmpty(vstrText) And (vintFillIn = 0 Or blnFillIn)
    End Sub

    ''' <summary>
    ''' Media are bracketed by the Pre, Mid and Post strings of the phrase or word media format.
    ''' Positions are recorded before and after each string so it can be taken back when no media
    ''' follow it.
    ''' </summary>
    Private Sub ComposeMed(ByVal vFormat As clsVPComposeFormat, _
                           ByVal vblnIsAtBeginning As Boolean, _
                           ByVal vFillIns As clsFillIns, _
                           ByVal veintStyAdd0 As menuStyAdd, _
                           ByVal veintStyAdd1 As menuStyAdd, _
                           ByVal vParCol As clsParCol, _
                           ByVal veintBlock As clsAbf.menuBlock, _
                           ByVal veintField As menuField, _
                           ByVal vVLin As clsVLin, _
                           ByVal vVGap As clsVGap, _
                           ByVal vVAddElem As clsVAddElem, _
                           ByVal vintFillIn As Integer, _
                           ByVal vblnVisible As Boolean, _
                           ByVal vblnLeaveEmptySpace As Boolean)

        Dim intII As Integer
        Dim vFormatLin As clsVPComposeFormatLin

        If veintBlock = clsAbf.menuBlock.Phr Then
            vFormatLin = vFormat.mLinMediaOfPhr
        Else
            vFormatLin = vFormat.mLinMediaOfWrd
        End If

        ' The positions live on the format object and are overwritten on every call. PrePos1 is
        ' the count before Pre, and PrePos2 is the index of the first entry after Pre.
        vFormatLin.mintPrePos1 = mintNPrePrin
        If Not vFormatLin.mstrPre = "" Then
            ComposeEnterNewPrePrin(New clsPrePrin(vFormatLin.mstrPre, "", 0, _
                                                  veintStyAdd0, veintStyAdd1, menuStyAdd.Sep, _
                                                  vParCol.mintPar, vParCol.mintCol, menuCont.TextSep, veintField, _
                                                  vVLin, vVGap, vVAddElem, Nothing, modMain.genuMTView.Unknown, 0, vblnVisible, vblnLeaveEmptySpace))
        End If
        vFormatLin.mintPrePos2 = mintNPrePrin + 1
        vFormatLin.mintMidPos1 = vFormatLin.mintPrePos1
        vFormatLin.mintMidPos2 = vFormatLin.mintPrePos2
        Dim mediaA As clsVMeds
        mediaA = Nothing
        ' Media come from the line, the gap or the addition element, depending on the field; a
        ' missing owner leaves mediaA as Nothing.
        Select Case veintField
            Case menuField.Main
                If Not vVLin Is Nothing Then mediaA = vVLin.mVMeds
            Case menuField.Gap
                If Not vVGap Is Nothing Then mediaA = vVGap.mVMeds
            Case menuField.Add
                If Not vVAddElem Is Nothing Then mediaA = vVAddElem.mVMeds
            Case Else
                mediaA = Nothing
        End Select
        If Not mediaA Is Nothing And vFormatLin.mintNType > 0 Then
            Dim vFormatLinType As clsVPComposeFormatType

            For intII = 1 To vFormatLin.mintNType
                vFormatLinType = vFormatLin.mType(intII)
                If vFormatLinType.mblnAtBeginning = vblnIsAtBeginning Then
                    ' The Mid string is inserted only when something was emitted since the last
                    ' string; the starting value MidPos2 = PrePos2 skips it before the first type.
                    ' Example: N=10, Pre makes 11, PrePos2=12, type 1 adds 2 entries (13), type 2
                    ' gets Mid at 14 with MidPos2=15.
                    If Not mintNPrePrin < vFormatLin.mintMidPos2 Then
                        vFormatLin.mintMidPos1 = mintNPrePrin
                        If Not vFormatLin.mstrMid = "" Then
                            ComposeEnterNewPrePrin(New clsPrePrin(vFormatLin.mstrMid, "", 0, _
                                                                  veintStyAdd0, veintStyAdd1, menuStyAdd.Sep, _
                                                                  vParCol.mintPar, vParCol.mintCol, menuCont.TextSep, veintField, _
                                                                  vVLin, vVGap, vVAddElem, Nothing, modMain.genuMTView.Unknown, 0, vblnVisible, vblnLeaveEmptySpace))
                        End If
                        vFormatLin.mintMidPos2 = mintNPrePrin + 1
                    End If
                    ComposeMedType(vFormat, vFormatLin, vFormatLinType, vFillIns, veintStyAdd0, _
                                   veintStyAdd1, vParCol, veintField, vVLin, vVGap, vVAddElem, mediaA, vintFillIn, vblnVisible, vblnLeaveEmptySpace)
                End If
            Next
        End If
        ' When no media followed Pre and the format is not enforced, the count returns to PrePos1,
        ' so Pre is dropped and no Post is added. In the example, N=11 would fall back to 10.
        If Not vFormatLin.mblnEnforce And mintNPrePrin < vFormatLin.mintPrePos2 Then
            mintNPrePrin = vFormatLin.mintPrePos1
        Else
            ' A Mid string with nothing after it is dropped. In the example, N=14 falls back to
            ' MidPos1=13 before Post is appended.
            If vFormatLin.mintMidPos1 > vFormatLin.mintPrePos1 _
           AndAlso mintNPrePrin < vFormatLin.mintMidPos2 Then
                mintNPrePrin = vFormatLin.mintMidPos1
            End If
            If Not vFormatLin.mstrPost = "" Then
                ComposeEnterNewPrePrin(New clsPrePrin(vFormatLin.mstrPost, "", 0, _
                                                  veintStyAdd0, veintStyAdd1, menuStyAdd.Sep, _
                                                  vParCol.mintPar, vParCol.mintCol, menuCont.TextSep, veintField, vVLin, vVGap, vVAddElem, Nothing, modMain.genuMTView.Unknown, 0, vblnVisible, vblnLeaveEmptySpace))
            End If

        End If
    End Sub

End Class
