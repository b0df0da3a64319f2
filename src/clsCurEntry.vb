''' <summary>
''' Drives the editing panels of one part of a vocabulary entry, selected by the part index. Word
''' lines, phrase lines, additional-info elements and media elements are each shown in a fixed
''' number of controls that scroll over a longer list. RefreshOffsets keeps the focused item inside
''' the visible window, RefreshRefs maps list items onto controls, and ShowAll with the Show
''' routines push text and selections into the controls. The SetFocus overloads and Enter handlers
''' keep a shared clsCurFocus in step with the controls, and the Read, Insert, Delete and gap
''' routines write edits back into the entry model. SetDisplay must size the control arrays before
''' anything is shown, and setting VEntry resets focus and offsets without redrawing.
''' </summary>
Friend Class clsCurEntry
    Private Const mblnREFRESH_RTF_IF_CHANGED As Boolean = True

    Private mVF As clsVF

    Private mPanelWrd As clsEditPanel
    Private mPanelPhr As clsEditPanel
    Private mPanelAdd As clsEditPanel
    Private mPanelMed As clsEditPanelMed

    Private mintPart As Integer

    Private mLang As clsLanguage

    ''' <summary>
    ''' Ordered list of add-type indices into clsVAdds.mType, read from slot 1 onward; slot 0 is
    ''' never used. Its order is the order in which AddElemSequence flattens elements.
    ''' </summary>
    Private mintAddTypeInd(5) As Integer
    ''' <summary>
    ''' Number of valid entries in mintAddTypeInd; every loop over the list stops here rather than
    ''' at the array bound.
    ''' </summary>
    Private mintNAddTypeInd As Integer
    ''' <summary>
    ''' Ordered list of media-type indices, kept like the add-type list: slot 0 unused, and the
    ''' order decides which media control shows which type.
    ''' </summary>
    Private mintMedTypeInd(5) As Integer
    Private mintNMedTypeInd As Integer

    ''' <summary>
    ''' Visibility flags set by SetDisplay; a hidden panel is skipped by its Show routine, but its
    ''' control mapping is still rebuilt.
    ''' </summary>
    Private mblnWrdVisible As Boolean
    Private mblnPhrVisible As Boolean
    Private mblnAddVisible As Boolean
    Private mblnMedVisible As Boolean
    ''' <summary>
    ''' Controls per panel. The word, phrase and add arrays are used from index 1 to the count, and
    ''' the media arrays from 0 to the count minus 1.
    ''' </summary>
    Private mintWrdControlCount As Integer
    Private mintPhrControlCount As Integer
    Private mintAddControlCount As Integer
    Private mintMedControlCount As Integer

    ''' <summary>
    ''' Scale factor handed to every RTF rendering call, so all rich text panels are drawn at the
    ''' same size.
    ''' </summary>
    Private msngDisplaySizeFac As Single
    Private mFocus As clsCurFocus

    Private mVEntry As clsVEntry
    ''' <summary>
    ''' Offsets are 1-based positions in each list of the item shown in the first control; 1 means
    ''' the list is scrolled to its top.
    ''' </summary>
    Private mintWrdOffset As Integer
    Private mintPhrOffset As Integer
    Private mintAddOffset As Integer
    ''' <summary>
    ''' 1-based level shown by the media panel: each media control shows the element at this
    ''' position within its media type.
    ''' </summary>
    Private mintMedLevel As Integer

    ''' <summary>
    ''' Total item counts computed by RefreshRefs; the Set scroll bar routines derive scroll ranges
    ''' and visibility from them.
    ''' </summary>
    Private mintWrdLines As Integer
    Private mintPhrLines As Integer
    Private mintAddLines As Integer
    Private mintMedLevels As Integer

    ''' <summary>
    ''' Current mapping from control index to model object. An empty slot means the control has
    ''' nothing to show and gets cleared.
    ''' </summary>
    Private mVLinOfWrdControl() As clsVLin = Nothing
    Private mVLinOfPhrControl() As clsVLin = Nothing
    Private mVAddElemOfAddControl() As clsVAddElem = Nothing
    Private mVMedElemOfMedControl() As clsVMedElem = Nothing

    ''' <summary>
    ''' Object each control showed at its last redraw. A control is reloaded from the model only
    ''' when its object differs, so redraws do not overwrite text the user is typing or reset its
    ''' formatting.
    ''' </summary>
    Private mVLinOfWrdControlLast() As clsVLin = Nothing
    Private mVLinOfPhrControlLast() As clsVLin = Nothing
    Private mVAddElemOfAddControlLast() As clsVAddElem = Nothing
    Private mVMedElemOfMedControlLast() As clsVMedElem = Nothing

    ''' <summary>
    ''' 1-based list of every clsVAdds group in the entry, built by CreateAddsList and kept with
    ''' spare slots; only the first mintNVAdds entries after slot 0 are valid.
    ''' </summary>
    Private mVAdds() As clsVAdds
    Private mintNVAdds As Integer
    ''' <summary>
    ''' 1-based list of media groups built like mVAdds; slot 0 is not written by CreateMedsList and
    ''' is read and written through FirstVMeds instead.
    ''' </summary>
    Private mVMeds() As clsVMeds
    Private mintNVMeds As Integer

    ''' <summary>
    ''' Set when the control mapping must be rebuilt, cleared at the end of RefreshRefs.
    ''' </summary>
    Private mblnRefresh As Boolean
    ''' <summary>
    ''' Raised while code itself sets scroll bar values. The offset setters return at once while it
    ''' is set, so a programmatic scroll bar change does not trigger another refresh.
    ''' </summary>
    Private mblnIgnoreEvents As Boolean
    Private mblnLockEntry As Boolean

    ''' <summary>
    ''' Shared converter between controls and the stored text format. Each FromControl or
    ''' FromVocFormat call replaces its state, including the gap and meta strings, so a read of that
    ''' state must follow directly after the call that produced it.
    ''' </summary>
    Private mRTF As New clsRTF

    ''' <summary>
    ''' Instance and part that last took keyboard focus. Being Shared, they are common to all
    ''' instances, so they track focus across parts.
    ''' </summary>
    Friend Shared mFocEntry As clsCurEntry = Nothing
    Friend Shared mintFocPart As Integer = Nothing

    ''' <summary>
    ''' Only the parameterized constructor can be called from outside the class.
    ''' </summary>
    Private Sub New()
    End Sub
    ''' <summary>
    ''' Stores the panels, lets each panel bind itself to this instance, and fills the type-order
    ''' lists with the identity order.
    ''' </summary>
    Friend Sub New(ByVal vVF As clsVF, ByVal vintPart As Integer, _
                   ByVal vPanelWrd As clsEditPanel, ByVal vPanelPhr As clsEditPanel, _
                   ByVal vPanelAdd As clsEditPanel, ByVal vPanelMed As clsEditPanelMed)

        mVF = vVF

        mFocus = New clsCurFocus

        mintPart = vintPart
        mPanelWrd = vPanelWrd
        mPanelPhr = vPanelPhr
        mPanelAdd = vPanelAdd
        mPanelMed = vPanelMed

        mPanelWrd.Initialize(vVF, Me)
        mPanelPhr.Initialize(vVF, Me)
        mPanelAdd.Initialize(vVF, Me)
        mPanelMed.Initialize(vVF, Me)

        mLang = Nothing

        mintNAddTypeInd = 0
        ' Slots 1 to 5 receive type indices 0 to 4, so the sequences follow the natural type order
        ' and the count ends at 5.
        For i = 1 To 5
            mintAddTypeInd(i) = i - 1
            mintNAddTypeInd += 1
        Next

        mintNMedTypeInd = 0
        For i = 1 To 5
            mintMedTypeInd(i) = i - 1
            mintNMedTypeInd += 1
        Next

        ' One-slot arrays give UBound a defined value of 0, so the list-building routines can
        ' compare against it before their first growth step.
        ReDim mVMeds(0), mVAdds(0)

    End Sub
    ''' <summary>
    ''' Language used for captions; while it is Nothing, LangCapt reports an unexpected case and
    ''' falls back to a numbered caption.
    ''' </summary>
    Friend WriteOnly Property Lang() As clsLanguage
        Set(ByVal value As clsLanguage)
            mLang = value
        End Set
    End Property
    Friend ReadOnly Property Focus() As clsCurFocus
        Get
            Focus = mFocus
        End Get
    End Property
    ''' <summary>
    ''' Maps the current focus context to the per-part default style index held by clsVF. An unknown
    ''' context is reported and then treated as the word context.
    ''' </summary>
    Friend ReadOnly Property FocusDefStyInd() As Integer
        Get
            Select Case FocusDefStyContext
                Case clsVF.menuDefStyContext.Wrd
                    FocusDefStyInd = mVF.mintDefStyWrd(mintPart)
                Case clsVF.menuDefStyContext.Phr
                    FocusDefStyInd = mVF.mintDefStyPhr(mintPart)
                Case clsVF.menuDefStyContext.AddInf
                    FocusDefStyInd = mVF.mintDefStyAddInf(mintPart)
                Case Else
                    modMain.UnexpectedCase("")
                    FocusDefStyInd = mVF.mintDefStyWrd(mintPart)
            End Select
        End Get
    End Property
    ''' <summary>
    ''' Default style tag for the focused context. For separator focus (word, phrase or add
    ''' separator) the last argument to DefSty is False; for every other focus it is True.
    ''' </summary>
    Friend ReadOnly Property FocusDefStyTag() As String
        Get
            Dim blnDefTag As Boolean = True

            If Not mFocus Is Nothing Then
                Select Case True
                    Case mFocus.Type = clsCurFocus.menuType.WrdSep, mFocus.Type = clsCurFocus.menuType.PhrSep, _
                         mFocus.Type = clsCurFocus.menuType.AddSep
                        blnDefTag = False
                End Select
            End If
            FocusDefStyTag = mVF.DefSty(mintPart, FocusDefStyContext, blnDefTag)

        End Get
    End Property
    ''' <summary>
    ''' Derives the style context from the focus type. Word, media and missing focus give the word
    ''' context, phrase focus gives the phrase context, and add focus takes the context of the
    ''' focused element itself, staying at word when no element is set.
    ''' </summary>
    Friend ReadOnly Property FocusDefStyContext() As clsVF.menuDefStyContext
        Get
            Dim vintContext As clsVF.menuDefStyContext = clsVF.menuDefStyContext.Wrd

            If mFocus Is Nothing Then
                FocusDefStyContext = vintContext
                Exit Property
            End If

            Select Case True
                Case mFocus.Type = clsCurFocus.menuType.WrdSep, mFocus.Type = clsCurFocus.menuType.Wrd
                    vintContext = vintContext
                Case mFocus.Type = clsCurFocus.menuType.PhrSep, mFocus.Type = clsCurFocus.menuType.Phr
                    vintContext = clsVF.menuDefStyContext.Phr
                Case mFocus.Type = clsCurFocus.menuType.AddSep, mFocus.Type = clsCurFocus.menuType.Add
                    If Not mFocus.CurAddElem Is Nothing Then
                        vintContext = mFocus.CurAddElem.DefStyContext
                    End If
                Case mFocus.Type = clsCurFocus.menuType.Med
                    vintContext = vintContext
                Case Else
                    modMain.UnexpectedCase("")
            End Select
            FocusDefStyContext = vintContext

        End Get
    End Property
    Friend ReadOnly Property Part() As Integer
        Get
            Part = mintPart
        End Get
    End Property

    ''' <summary>
    ''' Finds the separator TextBox showing a line. Word controls are searched first and phrase
    ''' controls only when none matched. The result is Nothing when the line is scrolled out of
    ''' view.
    ''' </summary>
    Private Function TxtVokSepOfVLin(ByVal vVLin As clsVLin) As TextBox
        Dim vTxtVokSepOfVLin As TextBox = Nothing
        For i = 1 To mintWrdControlCount
            If mVLinOfWrdControl(i) Is vVLin Then
                vTxtVokSepOfVLin = mPanelWrd.mtxtSep(i)
            End If
        Next
        If vTxtVokSepOfVLin Is Nothing Then
            For i = 1 To mintPhrControlCount
                If mVLinOfPhrControl(i) Is vVLin Then
                    vTxtVokSepOfVLin = mPanelPhr.mtxtSep(i)
                End If
            Next
        End If
        TxtVokSepOfVLin = vTxtVokSepOfVLin
    End Function
    ''' <summary>
    ''' Index-based lookups accept only 1 up to the control count; any other index gives Nothing
    ''' rather than an array error.
    ''' </summary>
    Private Function VLinOfTxtWrdSep(ByVal vintIndex As Integer) As clsVLin
        If vintIndex < 1 Or vintIndex > mintWrdControlCount Then
            VLinOfTxtWrdSep = Nothing
        Else
            VLinOfTxtWrdSep = mVLinOfWrdControl(vintIndex)
        End If
    End Function
    Private Function VLinOfTxtPhrSep(ByVal vintIndex As Integer) As clsVLin
        If vintIndex < 1 Or vintIndex > mintPhrControlCount Then
            VLinOfTxtPhrSep = Nothing
        Else
            VLinOfTxtPhrSep = mVLinOfPhrControl(vintIndex)
        End If
    End Function
    ''' <summary>
    ''' Reverse lookup by control identity: compares the TextBox reference against each separator
    ''' control of the word panel.
    ''' </summary>
    Private Function VLinOfTxtWrdSep(ByVal txt As TextBox) As clsVLin
        Dim vVLinOfTxtWrdSep As clsVLin = Nothing
        For i = 1 To mintWrdControlCount
            If mPanelWrd.mtxtSep(i) Is txt Then
                vVLinOfTxtWrdSep = mVLinOfWrdControl(i)
            End If
        Next
        VLinOfTxtWrdSep = vVLinOfTxtWrdSep
    End Function
    Private Function VLinOfTxtPhrSep(ByVal txt As TextBox) As clsVLin
        Dim vVLinOfTxtPhrSep As clsVLin = Nothing
        For i = 1 To mintPhrControlCount
            If mPanelPhr.mtxtSep(i) Is txt Then
                vVLinOfTxtPhrSep = mVLinOfPhrControl(i)
            End If
        Next
        VLinOfTxtPhrSep = vVLinOfTxtPhrSep
    End Function
    ''' <summary>
    ''' Rich text control of a line, searched like TxtVokSepOfVLin: word panel first, then phrase
    ''' panel, and Nothing when the line is not on screen.
    ''' </summary>
    Private Function RtfVokOfVLin(ByVal vVLin As clsVLin) As RichTextBox
        Dim vRtfVokOfVLin As RichTextBox = Nothing
        For i = 1 To mintWrdControlCount
            If mVLinOfWrdControl(i) Is vVLin Then
                vRtfVokOfVLin = mPanelWrd.mrtfText(i)
            End If
        Next
        If vRtfVokOfVLin Is Nothing Then
            For i = 1 To mintPhrControlCount
                If mVLinOfPhrControl(i) Is vVLin Then
                    vRtfVokOfVLin = mPanelPhr.mrtfText(i)
                End If
            Next
        End If
        RtfVokOfVLin = vRtfVokOfVLin
    End Function
    Private Function VLinOfRtfWrd(ByVal vintIndex As Integer) As clsVLin
        If vintIndex < 1 Or vintIndex > mintWrdControlCount Then
            VLinOfRtfWrd = Nothing
        Else
            VLinOfRtfWrd = mVLinOfWrdControl(vintIndex)
        End If
    End Function
    Private Function VLinOfRtfPhr(ByVal vintIndex As Integer) As clsVLin
        If vintIndex < 1 Or vintIndex > mintPhrControlCount Then
            VLinOfRtfPhr = Nothing
        Else
            VLinOfRtfPhr = mVLinOfPhrControl(vintIndex)
        End If
    End Function
    Private Function VLinOfRtfWrd(ByVal rtf As RichTextBox) As clsVLin
        Dim vVLinOfRtfWrd As clsVLin = Nothing
        For i = 1 To mintWrdControlCount
            If mPanelWrd.mrtfText(i) Is rtf Then
                vVLinOfRtfWrd = mVLinOfWrdControl(i)
            End If
        Next
        VLinOfRtfWrd = vVLinOfRtfWrd
    End Function
    Private Function VLinOfRtfPhr(ByVal rtf As RichTextBox) As clsVLin
        Dim vVLinOfRtfPhr As clsVLin = Nothing
        For i = 1 To mintPhrControlCount
            If mPanelPhr.mrtfText(i) Is rtf Then
                vVLinOfRtfPhr = mVLinOfPhrControl(i)
            End If
        Next
        VLinOfRtfPhr = vVLinOfRtfPhr
    End Function
    ''' <summary>
    ''' Separator TextBox of an add element, or Nothing when that element is not currently mapped to
    ''' a control.
    ''' </summary>
    Private Function TxtAddSepOfVAddElem(ByVal vVAddElem As clsVAddElem) As TextBox
        Dim vTxtAddSepOfVAddElem As TextBox = Nothing
        For i = 1 To mintAddControlCount
            If mVAddElemOfAddControl(i) Is vVAddElem Then
                vTxtAddSepOfVAddElem = mPanelAdd.mtxtSep(i)
            End If
        Next
        TxtAddSepOfVAddElem = vTxtAddSepOfVAddElem
    End Function
    Private Function VAddElemOfTxtAddSep(ByVal vintIndex As Integer) As clsVAddElem
        If vintIndex < 1 Or vintIndex > mintAddControlCount Then
            VAddElemOfTxtAddSep = Nothing
        Else
            VAddElemOfTxtAddSep = mVAddElemOfAddControl(vintIndex)
        End If
    End Function
    Private Function VAddElemOfTxtAddSep(ByVal txt As TextBox) As clsVAddElem
        Dim vVAddElemOfTxtAddSep As clsVAddElem = Nothing
        For i = 1 To mintAddControlCount
            If mPanelAdd.mtxtSep(i) Is txt Then
                vVAddElemOfTxtAddSep = mVAddElemOfAddControl(i)
            End If
        Next
        VAddElemOfTxtAddSep = vVAddElemOfTxtAddSep
    End Function
    ''' <summary>
    ''' Rich text control of an add element, found by identity in the current add mapping.
    ''' </summary>
    Private Function RtfAddOfVAddElem(ByVal vVAddElem As clsVAddElem) As RichTextBox
        Dim vRtfAddOfVAddElem As RichTextBox = Nothing
        For i = 1 To mintAddControlCount
            If mVAddElemOfAddControl(i) Is vVAddElem Then
                vRtfAddOfVAddElem = mPanelAdd.mrtfText(i)
            End If
        Next
        RtfAddOfVAddElem = vRtfAddOfVAddElem
    End Function
    Private Function VAddElemOfRtfAdd(ByVal vintIndex As Integer) As clsVAddElem
        If vintIndex < 1 Or vintIndex > mintAddControlCount Then
            VAddElemOfRtfAdd = Nothing
        Else
            VAddElemOfRtfAdd = mVAddElemOfAddControl(vintIndex)
        End If
    End Function
    Private Function VAddElemOfRtfAdd(ByVal rtf As RichTextBox) As clsVAddElem
        Dim vVAddElemOfRtfAdd As clsVAddElem = Nothing
        For i = 1 To mintAddControlCount
            If mPanelAdd.mrtfText(i) Is rtf Then
                vVAddElemOfRtfAdd = mVAddElemOfAddControl(i)
            End If
        Next
        VAddElemOfRtfAdd = vVAddElemOfRtfAdd
    End Function
    ''' <summary>
    ''' The media arrays are 0-based, so this loop and the index check below run from 0 to the count
    ''' minus 1, unlike the word, phrase and add lookups.
    ''' </summary>
    Private Function TxtMedOfVMedElem(ByVal vVMedElem As clsVMedElem) As TextBox
        Dim vTxtMedOfVMedElem As TextBox = Nothing
        For i = 0 To mintMedControlCount - 1
            If mVMedElemOfMedControl(i) Is vVMedElem Then
                vTxtMedOfVMedElem = mPanelMed.mtxtMed(i)
            End If
        Next
        TxtMedOfVMedElem = vTxtMedOfVMedElem
    End Function
    Private Function VMedElemOfTxtMed(ByVal vintIndex As Integer) As clsVMedElem
        If vintIndex < 0 Or vintIndex >= mintMedControlCount Then
            VMedElemOfTxtMed = Nothing
        Else
            VMedElemOfTxtMed = mVMedElemOfMedControl(vintIndex)
        End If
    End Function
    Private Function VMedElemOfTxtMed(ByVal txt As TextBox) As clsVMedElem
        Dim vVMedElemOfTxtMed As clsVMedElem = Nothing
        For i = 1 To mintAddControlCount
            If mPanelMed.mtxtMed(i) Is txt Then
                vVMedElemOfTxtMed = mVMedElemOfMedControl(i)
            End If
        Next
        VMedElemOfTxtMed = vVMedElemOfTxtMed
    End Function

    ''' <summary>
    ''' Adjusts the scroll offsets so that the focused line, add element and media element stay
    ''' within their panels' visible windows. It moves an offset only as far as needed and resets it
    ''' to 1 when nothing of that kind is focused.
    ''' </summary>
    Private Sub RefreshOffsets()
        Dim blnFoundMed As Boolean
        Dim blnFoundAdd As Boolean
        Dim intCurWrdPos As Integer = 0
        Dim intCurPhrPos As Integer = 0
        Dim blnFoundWrd As Boolean = False
        Dim blnFoundPhr As Boolean = False
        Dim vVAdds As clsVAdds
        Dim vVMeds As clsVMeds
        Dim i As Integer
        Dim vVAddElem As clsVAddElem
        Dim vVAddElemSequence() As clsVAddElem
        Dim vVMedType As clsVMedType
        Dim vVMedTypeSequence() As clsVMedType
        Dim intNMed As Integer
        Dim intNAdd As Integer
        Dim intNThisLev As Integer
        Dim intCurAddPos As Integer
        Dim intCurMedPos As Integer

        If mVEntry Is Nothing Then Exit Sub

        ' Finds the focused line in the entry. Word lines come first in mVLin and phrase lines
        ' follow, so a phrase position is its list index minus the word count; with 3 words, a
        ' focus on mVLin(4) gives phrase position 4+1-3 = 2.
        If Not mFocus.CurLin Is Nothing Then
            For i = 0 To mVEntry.mintNVLin - 1
                If mVEntry.mVLin(i) Is mFocus.CurLin Then
                    If mVEntry.mVLin(i).IsWrd Then
                        blnFoundWrd = True
                        intCurWrdPos = i + 1
                    Else
                        blnFoundPhr = True
                        intCurPhrPos = i + 1 - mVEntry.mintNWrd
                    End If
                End If
            Next
        End If
        ' With no focused line both offsets return to the top. With a focused word the phrase
        ' offset is left as it was, and the reverse.
        If Not blnFoundWrd And Not blnFoundPhr Then
            mintWrdOffset = 1
            mintPhrOffset = 1
        Else
            If blnFoundWrd Then
                mintWrdOffset = modCommonVar.MinMaxInt(mintWrdOffset, _
                                           modCommonVar.MaxInt(intCurWrdPos - mintWrdControlCount + 1, 1), _
                                           intCurWrdPos)
            ElseIf blnFoundPhr Then
                mintPhrOffset = modCommonVar.MinMaxInt(mintPhrOffset, _
                                           modCommonVar.MaxInt(intCurPhrPos - mintPhrControlCount + 1, 1), _
                                           intCurPhrPos)
            End If
        End If
        vVAdds = mFocus.CurAdds
        blnFoundAdd = False
        intCurAddPos = 0
        intNAdd = 0
        ' The add position is 1-based in AddElemSequence order, the same order RefreshRefs uses to
        ' fill the add controls.
        If Not mFocus.CurAddElem Is Nothing Then
            vVAddElemSequence = AddElemSequence(mFocus.CurAdds)
            If Not vVAddElemSequence Is Nothing Then
                For Each vVAddElem In vVAddElemSequence
                    intNAdd += 1
                    If vVAddElem Is mFocus.CurAddElem Then
                        blnFoundAdd = True
                        intCurAddPos = intNAdd
                    End If
                Next
            End If
        End If
        If Not blnFoundAdd Then
            mintAddOffset = 1
        Else
            ' Same bounding rule as for lines: the window moves only enough for the focused
            ' element to be in view.
            mintAddOffset = modCommonVar.MinMaxInt(mintAddOffset, _
                                       modCommonVar.MaxInt(intCurAddPos - mintAddControlCount + 1, 1), _
                                       intCurAddPos)
        End If

        vVMeds = mFocus.CurMeds
        blnFoundMed = False
        intNMed = 0
        intCurMedPos = 0
        ' For media, the position within its type is the level to show. Each type is scanned and
        ' the last match sets intCurMedPos.
        If Not mFocus.CurMedElem Is Nothing Then
            vVMedTypeSequence = MedTypeSequence(mFocus.CurMeds)
            For Each vVMedType In vVMedTypeSequence
                intNThisLev = 0
                For i = 0 To vVMedType.mintNElem - 1
                    intNThisLev += 1
                    If vVMedType.mElem(i) Is mFocus.CurMedElem Then
                        blnFoundMed = True
                        intCurMedPos = intNThisLev
                    End If
                Next
                intNMed = modCommonVar.MaxInt(intNMed, intNThisLev)
            Next
        End If
        ' The media level follows the focused element's level, or returns to 1 when no media
        ' element is focused.
        mintMedLevel = modCommonVar.IIfInt(blnFoundMed, intCurMedPos, 1)
    End Sub
    ''' <summary>
    ''' Rebuilds the control-to-object arrays from the entry and focus for the current offsets, and
    ''' counts the items in each list for the scroll bars.
    ''' </summary>
    Private Sub RefreshRefs()
        Dim intI As Integer
        Dim v As Integer
        Dim vVAdds As clsVAdds
        Dim vVMeds As clsVMeds
        Dim vVAddElem As clsVAddElem
        Dim vVAddElemSequence() As clsVAddElem
        Dim vMedType As clsVMedType
        Dim vMedTypeSequence() As clsVMedType

        If mVEntry Is Nothing Then Exit Sub

        ' intI starts at 1 minus the offset, so the first offset-1 items only advance it towards
        ' 0. With offset 3 and 4 controls, items 0 and 1 are skipped, items 2 to 5 go to controls
        ' 1 to 4, and the loop exits at item 6.
        intI = 1 - mintWrdOffset
        mintWrdLines = 0
        For v = 0 To mVEntry.mintNWrd - 1
            If intI < 0 Then
                intI += 1
            ElseIf intI >= mintWrdControlCount Then
                Exit For
            Else
                intI += 1
                mVLinOfWrdControl(intI) = mVEntry.mVLin(v)
            End If
        Next v
        ' The line count covers all word lines, including those skipped or past the window.
        mintWrdLines = mVEntry.mintNWrd
        ' Clears the controls left without an item. The positive check skips indices at or below
        ' 0, which remain when the list is shorter than the offset.
        Do While intI < mintWrdControlCount
            intI += 1
            If intI > 0 Then mVLinOfWrdControl(intI) = Nothing
        Loop

        intI = 1 - mintPhrOffset
        mintPhrLines = 0
        ' Phrase lines occupy mVLin from the word count onward, so this loop walks only that tail.
        For v = mVEntry.mintNWrd To mVEntry.mintNVLin - 1
            If intI < 0 Then
                intI += 1
            ElseIf intI >= mintPhrControlCount Then
                Exit For
            Else
                intI += 1
                mVLinOfPhrControl(intI) = mVEntry.mVLin(v)
            End If
        Next v
        mintPhrLines = mVEntry.mintNVLin - mVEntry.mintNWrd
        Do While intI < mintPhrControlCount
            intI += 1
            If intI > 0 Then mVLinOfPhrControl(intI) = Nothing
        Loop

        ' The add loop has no early exit because mintAddLines must count every element of the
        ' focused group, including those beyond the last control.
        intI = 1 - mintAddOffset
        mintAddLines = 0
        vVAdds = mFocus.CurAdds
        If Not vVAdds Is Nothing Then
            vVAddElemSequence = AddElemSequence(mFocus.CurAdds)
            If Not vVAddElemSequence Is Nothing Then
                For Each vVAddElem In vVAddElemSequence
                    mintAddLines += 1
                    If intI < 0 Then
                        intI += 1
                    ElseIf intI < mintAddControlCount Then
                        intI += 1
                        mVAddElemOfAddControl(intI) = vVAddElem
                    End If
                Next
            End If
        End If
        Do While intI < mintAddControlCount
            intI += 1
            If intI > 0 Then mVAddElemOfAddControl(intI) = Nothing
        Loop

        ' Each media control stands for one media type in MedTypeSequence order, and all controls
        ' show the same level. A type with fewer elements than that level gives an empty control;
        ' with level 3, a type holding 2 elements shows nothing.
        intI = 0
        mintMedLevels = 0
        vVMeds = mFocus.CurMeds
        If Not vVMeds Is Nothing Then
            vMedTypeSequence = MedTypeSequence(mFocus.CurMeds)
            For Each vMedType In vMedTypeSequence
                If intI >= mintMedControlCount Then Exit For
                intI += 1
                ' mintMedLevels becomes the largest element count among the shown types and sets
                ' the range of the media level scroll bar.
                mintMedLevels = modCommonVar.MaxInt(mintMedLevels, vMedType.mintNElem)
                If vMedType.mintNElem < mintMedLevel Then
                    mVMedElemOfMedControl(intI - 1) = Nothing
                Else
                    mVMedElemOfMedControl(intI - 1) = vMedType.mElem(mintMedLevel - 1)
                End If
            Next
        End If
        Do While intI < mintMedControlCount
            intI += 1
            mVMedElemOfMedControl(intI - 1) = Nothing
        Loop

        mblnRefresh = False
    End Sub
    ''' <summary>
    ''' Full redraw of all four panels and both group scroll bars. The local flag is True, so the
    ''' mapping is rebuilt on every call whatever mblnRefresh holds.
    ''' </summary>
    Friend Sub ShowAll()
        Dim blnRefresh As Boolean = True

        If mVEntry Is Nothing Then Exit Sub

        If mblnRefresh Or blnRefresh Then RefreshRefs()
        ShowWrd()
        ShowPhr()
        ShowAdd()
        ShowMed()

        ' The group scroll bars are pointed at the groups that own the current focus, so their
        ' numbers match what the panels show.
        SetHsbAdds(mFocus.CurAdds)
        SetHsbMeds(mFocus.CurMeds)
    End Sub
    ''' <summary>
    ''' The form's preview caption for this part is updated even when the word panel is hidden. Each
    ''' control's returned line is stored as the last-shown line for the next redraw.
    ''' </summary>
    Private Sub ShowWrd()

        frmDBEdit.lblViewCapt(mintPart).Text = modCommonVar.Tx(modMain.Ty("Vorschau ~1§08179§"), LangCapt())
        If Me.mblnWrdVisible Then
            Me.mPanelWrd.mlblTitle.Text = Me.WrdCapt
            SetVsbWrd()
            For vintI As Integer = 1 To Me.mintWrdControlCount
                mVLinOfWrdControlLast(vintI) = ShowWrdOrPhrControl(vintI, mintWrdControlCount, mPanelWrd, _
                                               mVLinOfWrdControl(vintI), mVLinOfWrdControlLast(vintI))
            Next
        End If
    End Sub
    Private Sub ShowPhr()

        If Me.mblnPhrVisible Then
            Me.mPanelPhr.mlblTitle.Text = Me.PhrCapt
            SetVsbPhr()
            For vintI As Integer = 1 To Me.mintPhrControlCount
                mVLinOfPhrControlLast(vintI) = ShowWrdOrPhrControl(vintI, mintPhrControlCount, mPanelPhr, _
                                                                        mVLinOfPhrControl(vintI), mVLinOfPhrControlLast(vintI))
            Next
        End If
    End Sub
    ''' <summary>
    ''' Caption of the current language, or a fallback built from the part number when no language
    ''' has been set.
    ''' </summary>
    Private Function LangCapt() As String

        If Not mLang Is Nothing Then
            LangCapt = mLang.Caption
        Else
            modMain.UnexpectedCase("")
            LangCapt = modCommonVar.Tx(modMain.Ty("Sprache ~1§07720§"), modCommonVar.CultStr(mintPart))
        End If

    End Function
    ''' <summary>
    ''' The language name is put before group captions only when one of the word or phrase panels is
    ''' laid out vertically; otherwise the prefix is empty.
    ''' </summary>
    Private Function LangCaptPrefix() As String

        If frmDBEdit.PnlWrdLayoutVertical() Or frmDBEdit.PnlPhrLayoutVertical() Then
            LangCaptPrefix = LangCapt()
        Else
            LangCaptPrefix = ""
        End If

    End Function
    Private Function WrdCapt() As String

        WrdCapt = modCommonVar.Tx(modMain.Ty("~1: Wörter§08323§"), LangCapt())

    End Function
    Private Function PhrCapt() As String

        PhrCapt = modCommonVar.Tx(modMain.Ty("~1: Sätze§08324§"), LangCapt())

    End Function
    ''' <summary>
    ''' Scroll bar before controls: SetVsbAdd works from counts RefreshRefs has already stored. The
    ''' title names the focused add group or a generic label.
    ''' </summary>
    Private Sub ShowAdd()

        If Not mblnAddVisible Then Exit Sub

        SetVsbAdd()
        If Not Me.mFocus.CurAdds Is Nothing Then
            mPanelAdd.mlblTitle.Text = Me.mFocus.CurAdds.Caption(LangCaptPrefix())
        Else
            mPanelAdd.mlblTitle.Text = modMain.Ty("Zusatz§04330§")
        End If
        For i = 1 To mintAddControlCount
            ShowAddControl(i)
        Next

    End Sub
    ''' <summary>
    ''' The media panel button and the form's studio button are enabled only while a media group is
    ''' focused, and both captions show the same text.
    ''' </summary>
    Private Sub ShowMed()
        Dim vintI As Integer
        Dim strMedCapt As String

        If Not mblnMedVisible Then Exit Sub

        SetVsbMed()
        If Not mFocus.CurMeds Is Nothing Then
            strMedCapt = mFocus.CurMeds.Caption(LangCaptPrefix())
        Else
            strMedCapt = modMain.Ty("Media§04331§")
        End If
        mPanelMed.mlblCapt.Text = strMedCapt
        frmDBEdit.lblStudioCapt(mintPart).Text = strMedCapt
        mPanelMed.mcmdMed.Enabled = Not (mFocus.CurMeds Is Nothing)
        frmDBEdit.cmdStudio(mintPart).Enabled = Not (mFocus.CurMeds Is Nothing)

        For vintI = 0 To mintMedControlCount - 1
            ShowMedControl(vintI)
        Next

    End Sub

    ''' <summary>
    ''' Sets the scroll range from 1 to the last useful offset, with one page equal to the control
    ''' count; 10 lines in 4 controls give a maximum of 7. The bar is shown only when the lines do
    ''' not all fit.
    ''' </summary>
    Private Sub SetVsbWrd()

        mblnIgnoreEvents = True
        modCommonControl.ScrollBarMinMaxLarge(mPanelWrd.mvsbNN, 1, _
                                              modCommonVar.MaxInt(mintWrdLines - mintWrdControlCount + 1, 1), _
                                              mintWrdControlCount)
        With mPanelWrd.mvsbNN
            .Value = mintWrdOffset
            .Visible = mintWrdLines > mintWrdControlCount
        End With
        mblnIgnoreEvents = False

    End Sub
    ''' <summary>
    ''' Same scheme as the word bar, using the phrase counts and offset.
    ''' </summary>
    Private Sub SetVsbPhr()

        mblnIgnoreEvents = True
        modCommonControl.ScrollBarMinMaxLarge(mPanelPhr.mvsbNN, 1, _
                                              modCommonVar.MaxInt(mintPhrLines - mintPhrControlCount + 1, 1), _
                                              mintPhrControlCount)
        With mPanelPhr.mvsbNN
            .Value = mintPhrOffset
            .Visible = mintPhrLines > mintPhrControlCount
        End With
        mblnIgnoreEvents = False

    End Sub
    ''' <summary>
    ''' Same scheme for the focused add group's elements.
    ''' </summary>
    Private Sub SetVsbAdd()

        mblnIgnoreEvents = True
        modCommonControl.ScrollBarMinMaxLarge(mPanelAdd.mvsbNN, 1, _
                                              modCommonVar.MaxInt(mintAddLines - mintAddControlCount + 1, 1), _
                                              mintAddControlCount)
        With mPanelAdd.mvsbNN
            .Value = mintAddOffset
            .Visible = mintAddLines > mintAddControlCount
        End With
        mblnIgnoreEvents = False

    End Sub
    ''' <summary>
    ''' The media bar scrolls levels, not rows: its range is 1 to the deepest level present, it
    ''' moves one level at a time, and it is shown only when some type has more than one level.
    ''' </summary>
    Private Sub SetVsbMed()

        mblnIgnoreEvents = True
        modCommonControl.ScrollBarMinMaxLarge(mPanelMed.mvsbNN, 1, _
                                              modCommonVar.MaxInt(mintMedLevels, 1), 1)
        With mPanelMed.mvsbNN
            .Value = mintMedLevel
            .Visible = mintMedLevels > 1
        End With
        mblnIgnoreEvents = False

    End Sub

    ''' <summary>
    ''' Draws one word or phrase control and returns the line it now shows, which the caller stores
    ''' as last-shown. Separator and rich text are reloaded only when the line in this slot changed;
    ''' the label is written only when its text differs.
    ''' </summary>
    Private Function ShowWrdOrPhrControl(ByVal vintIControl As Integer, _
                                         ByVal vintNControl As Integer, ByVal vPanel As clsEditPanel, _
                                         ByVal vVLin As clsVLin, _
                                         ByVal vVLinLast As clsVLin) As clsVLin
        Dim vVF As clsVF
        Dim vintPos As Integer
        Dim intLen As Integer
        Dim vintCurContext As clsVF.menuDefStyContext

        With vPanel
            Dim lbl As Label = .mlblCapt(vintIControl)
            Dim txtSep As TextBox = .mtxtSep(vintIControl)
            Dim rtf As RichTextBox = .mrtfText(vintIControl)

            ' An empty slot clears the label, separator and rich text box.
            If vVLin Is Nothing Then
                ClearControls(lbl, txtSep, rtf)
            Else
                ' The line kind decides which default style context is used to render its text.
                If vVLin.IsPhr Then
                    vintCurContext = clsVF.menuDefStyContext.Phr
                Else
                    vintCurContext = clsVF.menuDefStyContext.Wrd
                End If

                If lbl.Text <> vVLin.Description("") Then
                    lbl.Text = vVLin.Description("")
                    lbl.Refresh()
                End If

                If Not vVLinLast Is vVLin Then
                    ' The separator text is pushed through a clsTXTSep, disposed after use; the
                    ' line text is converted from the stored format and rendered at the display
                    ' size with the part's character set.
                    Dim txtSepFromFile As New clsTXTSep(vVLin.mstrSepText)
                    txtSepFromFile.ToControl(txtSep, True)
                    txtSepFromFile.Dispose()
                    mRTF.FromVocFormat(vVLin.mstrText, mVF.DefSty(mintPart, vintCurContext, True), True, False, mVF.Stys)
                    mRTF.ToControl(rtf, msngDisplaySizeFac, 0, "", mVF.Stys, mVF.MainCS(mintPart), modMain.gColors, True)
                End If

                ' Starts from the control's current caret with no length. Lines without focus, or
                ' with empty text, get just this collapsed selection.
                vintPos = rtf.SelectionStart
                intLen = 0

                If Not vVLin Is mFocus.CurLin OrElse rtf.Text = "" Then
                    modCommonControl.SetSelection(rtf, vintPos, intLen)
                Else
                    Dim blnSelectWholeAddInfo As Boolean = False
                    Dim intSelectWholeGapIndex As Integer = -1

                    ' Word or phrase focus keeps the user's selection length. Separator focus
                    ' collapses it. Add or media focus highlights the whole line, or only the gap
                    ' its group belongs to, directly or through its parent add group.
                    Select Case mFocus.Type
                        Case clsCurFocus.menuType.Wrd, clsCurFocus.menuType.Phr
                            intLen = rtf.SelectionLength
                        Case clsCurFocus.menuType.WrdSep, clsCurFocus.menuType.PhrSep
                        Case clsCurFocus.menuType.AddSep, clsCurFocus.menuType.Add
                            blnSelectWholeAddInfo = True
                            If Not mFocus.CurAdds Is Nothing Then
                                If mFocus.CurAdds.BelongsToGap() Then
                                    intSelectWholeGapIndex = mFocus.CurAdds.ParentGap.IndexInLin
                                End If
                            End If
                        Case clsCurFocus.menuType.Med
                            blnSelectWholeAddInfo = True
                            If Not mFocus.CurMeds Is Nothing Then
                                If mFocus.CurMeds.BelongsToGap() Then
                                    intSelectWholeGapIndex = mFocus.CurMeds.ParentGap.IndexInLin
                                ElseIf mFocus.CurMeds.BelongsToAddElem() AndAlso _
                                     mFocus.CurMeds.ParentAdds.BelongsToGap() Then
                                    intSelectWholeGapIndex = mFocus.CurMeds.ParentAdds.ParentGap.IndexInLin

                                End If
                            End If
                    End Select

                    If blnSelectWholeAddInfo Then
                        ' Without a gap the entire text is selected. For a gap, the stored text is
                        ' parsed again so the gap string is current, and it is treated as parallel
                        ' to the control text.
                        If intSelectWholeGapIndex < 0 Then
                            vintPos = 0
                            intLen = rtf.Text.Length
                        Else
                            vVF = mVF
                            mRTF.FromVocFormat(vVLin.mstrText, vVF.DefSty(mintPart, vintCurContext, True), True, False, mVF.Stys)
                            ' Gap characters are marked with code gap index + 1; the first and
                            ' last marks, made 0-based, bound the selection. For gap index 0
                            ' marked at 1-based positions 5 to 9, the start is 4 and the length 5.
                            ' With no mark, the length covers the whole text.
                            vintPos = InStr(mRTF.mstrGap, _
                                            ChrW(intSelectWholeGapIndex + 1))
                            If vintPos = 0 Then
                                intLen = rtf.Text.Length
                            Else
                                vintPos -= 1
                                Dim vintPos2 As Integer = InStrRev(mRTF.mstrGap, _
                                                                        ChrW(intSelectWholeGapIndex + 1)) - 1
                                intLen = modCommonVar.MaxInt(vintPos2 - vintPos + 1, 0)
                            End If
                        End If
                    End If
                    modCommonControl.SetSelection(rtf, vintPos, intLen)
                End If
            End If

            ShowWrdOrPhrControl = vVLin
        End With
    End Function
    ''' <summary>
    ''' Draws one add control, skipping indices outside 1 to the control count, and records the
    ''' shown element as last-shown in every case.
    ''' </summary>
    Private Sub ShowAddControl(ByVal vintIControl As Integer)
        Dim vVAddElem As clsVAddElem
        Dim vintPos As Integer
        Dim intLen As Integer

        If vintIControl <= 0 Or vintIControl > mintAddControlCount Then Exit Sub

        With mPanelAdd
            Dim lbl As Label = .mlblCapt(vintIControl)
            Dim txtSep As TextBox = .mtxtSep(vintIControl)
            Dim rtf As RichTextBox = .mrtfText(vintIControl)

            vVAddElem = mVAddElemOfAddControl(vintIControl)

            If vVAddElem Is Nothing Then
                ClearControls(lbl, txtSep, rtf)
            Else
                lbl.Text = vVAddElem.Description

                ' Reloading only when the element changed keeps text being edited. Add text is
                ' rendered with the element's own style context and False for the flag that word
                ' and phrase lines set True.
                If mVAddElemOfAddControlLast(vintIControl) IsNot vVAddElem Then
                    Dim vTxtSepFromFile As New clsTXTSep(vVAddElem.mstrSepText)
                    vTxtSepFromFile.ToControl(txtSep, True)
                    vTxtSepFromFile.Dispose()
                    mRTF.FromVocFormat(vVAddElem.mstrText, _
                                       mVF.DefSty(mintPart, vVAddElem.DefStyContext, False), False, False, mVF.Stys)
                    mRTF.ToControl(rtf, msngDisplaySizeFac, 0, "", mVF.Stys, mVF.MainCS(mintPart), modMain.gColors, True)
                End If

                ' Only the focused element with text keeps a selection: add focus keeps the
                ' current one, media focus selects all of it, and every other focus collapses to
                ' the caret.
                vintPos = rtf.SelectionStart
                intLen = 0
                If vVAddElem Is mFocus.CurAddElem AndAlso rtf.Text <> "" Then
                    Select Case mFocus.Type
                        Case clsCurFocus.menuType.WrdSep, clsCurFocus.menuType.Wrd, clsCurFocus.menuType.PhrSep, _
                             clsCurFocus.menuType.Phr
                        Case clsCurFocus.menuType.AddSep
                        Case clsCurFocus.menuType.Add
                            vintPos = rtf.SelectionStart
                            intLen = rtf.SelectionLength
                        Case clsCurFocus.menuType.Med
                            vintPos = 0
                            intLen = rtf.Text.Length
                    End Select
                End If
                ' Selection properties are written only when they differ, to avoid needless
                ' changes to the control.
                If rtf.SelectionStart <> vintPos Then
                    rtf.SelectionStart = vintPos
                End If
                If rtf.SelectionLength <> intLen Then rtf.SelectionLength = intLen
            End If
            mVAddElemOfAddControlLast(vintIControl) = vVAddElem
        End With
    End Sub
    ''' <summary>
    ''' Media controls have no last-shown tracking; the text is compared directly and replaced only
    ''' when it differs.
    ''' </summary>
    Private Sub ShowMedControl(ByVal vintIControl As Integer)
        Dim vVMedElem As clsVMedElem

        If vintIControl < 0 Or vintIControl >= mintMedControlCount Then Exit Sub

        With mPanelMed
            Dim txt As TextBox = .mtxtMed(vintIControl)

            vVMedElem = mVMedElemOfMedControl(vintIControl)

            If vVMedElem Is Nothing Then
                ClearControls(txt)
            Else
                If txt.Text <> vVMedElem.mstrText Then
                    txt.Text = vVMedElem.mstrText
                End If
            End If
        End With
    End Sub
    ''' <summary>
    ''' Writes and repaints only when there is text, so an already empty control is left untouched.
    ''' </summary>
    Private Sub ClearControls(ByVal txt As TextBox)
        If txt.Text <> "" Then
            txt.Text = ""
            txt.Refresh()
        End If
    End Sub
    ''' <summary>
    ''' Label and rich text may be absent and are checked for Nothing before use; the separator box
    ''' is used directly.
    ''' </summary>
    Private Sub ClearControls(ByVal lbl As Label, ByVal txtSep As TextBox, ByVal rtf As RichTextBox)
        If Not lbl Is Nothing Then
            If lbl.Text <> "" Then
                lbl.Text = ""
                lbl.Refresh()
            End If
        End If
        If txtSep.Text <> "" Then
            txtSep.Text = ""
            txtSep.Refresh()
        End If
        If Not rtf Is Nothing Then
            If rtf.Text <> "" Then
                rtf.Text = ""
                rtf.Refresh()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Offset setters handle scroll bar moves. While mblnIgnoreEvents is set they return at once.
    ''' RefreshRefs rebuilds every mapping, but only the affected panel is redrawn.
    ''' </summary>
    Friend WriteOnly Property WrdOffset() As Integer
        Set(ByVal value As Integer)
            If mblnIgnoreEvents Then Exit Property

            mintWrdOffset = value
            RefreshRefs()
            ShowWrd()
        End Set
    End Property
    Friend WriteOnly Property PhrOffset() As Integer
        Set(ByVal value As Integer)
            If mblnIgnoreEvents Then Exit Property

            mintPhrOffset = value
            RefreshRefs()
            ShowPhr()
        End Set
    End Property
    Friend WriteOnly Property AddOffset() As Integer
        Set(ByVal value As Integer)
            If mblnIgnoreEvents Then Exit Property

            mintAddOffset = value
            RefreshRefs()
            ShowAdd()
        End Set
    End Property
    ''' <summary>
    ''' Changing the level remaps all media controls to elements of the new level before the media
    ''' panel is redrawn.
    ''' </summary>
    Friend WriteOnly Property MedLevel() As Integer
        Set(ByVal value As Integer)
            If mblnIgnoreEvents Then Exit Property

            mintMedLevel = value
            RefreshRefs()
            ShowMed()
        End Set
    End Property
    ''' <summary>
    ''' Stores the new scale and redraws all panels.
    ''' </summary>
    Friend WriteOnly Property DisplaySizeFac() As Single
        Set(ByVal value As Single)
            msngDisplaySizeFac = value
            ShowAll()
        End Set
    End Property
    ''' <summary>
    ''' Applies a layout: visibility, scale and control counts. Word, phrase and add arrays get
    ''' count+1 slots with slot 0 unused; media arrays get exactly count slots from 0. Preserve
    ''' keeps mappings already present. Offsets are recalculated for the new counts before the
    ''' forced redraw.
    ''' </summary>
    Friend Sub SetDisplay(ByVal vsngDisplaySizeFac As Single, ByVal vblnWrdVisible As Boolean, _
                          ByVal vblnPhrVisible As Boolean, ByVal vblnAddVisible As Boolean, _
                          ByVal vblnMedVisible As Boolean, _
                          ByVal vintWrdControlCount As Integer, ByVal vintPhrControlCount As Integer, ByVal vintAddControlCount As Integer, _
                          ByVal vintMedControlCount As Integer)

        msngDisplaySizeFac = vsngDisplaySizeFac
        mblnWrdVisible = vblnWrdVisible
        mblnPhrVisible = vblnPhrVisible
        mblnAddVisible = vblnAddVisible
        mblnMedVisible = vblnMedVisible
        mintWrdControlCount = vintWrdControlCount
        ReDim Preserve mVLinOfWrdControl(mintWrdControlCount)
        ReDim Preserve mVLinOfWrdControlLast(mintWrdControlCount)
        mintPhrControlCount = vintPhrControlCount
        ReDim Preserve mVLinOfPhrControl(mintPhrControlCount)
        ReDim Preserve mVLinOfPhrControlLast(mintPhrControlCount)
        mintAddControlCount = vintAddControlCount
        ReDim Preserve mVAddElemOfAddControl(mintAddControlCount)
        ReDim Preserve mVAddElemOfAddControlLast(mintAddControlCount)
        mintMedControlCount = vintMedControlCount
        ReDim Preserve mVMedElemOfMedControl(mintMedControlCount - 1)
        ReDim Preserve mVMedElemOfMedControlLast(mintMedControlCount - 1)

        RefreshOffsets()
        mblnRefresh = True
        ShowAll()

    End Sub
    ''' <summary>
    ''' Switching entries: focus is released while the old entry is still current, the group lists
    ''' are rebuilt for the new entry without moving the scroll bars, focus is cleared and all
    ''' offsets go back to 1. Nothing is redrawn here; a SetFocus or ShowAll must follow.
    ''' </summary>
    Friend Property VEntry() As clsVEntry
        Get
            VEntry = mVEntry
        End Get
        Set(ByVal value As clsVEntry)
            mblnRefresh = True

            mFocus.Lost()
            mVEntry = value

            CreateAddsList(False)
            CreateMedsList(False)

            mFocus.Clear()

            ResetOffsets()
        End Set
    End Property
    ''' <summary>
    ''' Sets every offset and the media level to the top of its list.
    ''' </summary>
    Private Sub ResetOffsets()
        mintWrdOffset = 1
        mintPhrOffset = 1
        mintAddOffset = 1
        mintMedLevel = 1
    End Sub
    ''' <summary>
    ''' Moves keyboard focus to the control showing the focused object. Nothing happens when that
    ''' object is off screen or its control already has focus; otherwise this instance is recorded
    ''' as the focused part.
    ''' </summary>
    Private Sub SetFocusToControl()
        Dim vControlToSetFocus As Control = Nothing

        Select Case mFocus.Type
            Case clsCurFocus.menuType.Wrd, clsCurFocus.menuType.Phr
                vControlToSetFocus = RtfVokOfVLin(mFocus.CurLin)
            Case clsCurFocus.menuType.WrdSep, clsCurFocus.menuType.PhrSep
                vControlToSetFocus = TxtVokSepOfVLin(mFocus.CurLin)
            Case clsCurFocus.menuType.Add
                vControlToSetFocus = RtfAddOfVAddElem(mFocus.CurAddElem)
            Case clsCurFocus.menuType.AddSep
                vControlToSetFocus = TxtAddSepOfVAddElem(mFocus.CurAddElem)
            Case clsCurFocus.menuType.Med
                vControlToSetFocus = TxtMedOfVMedElem(mFocus.CurMedElem)
        End Select

        If Not vControlToSetFocus Is Nothing AndAlso Not vControlToSetFocus.Focused Then
            modCommonControl.SecureSetFocus(vControlToSetFocus)
            mFocEntry = Me
            mintFocPart = mintPart
        End If

    End Sub
    ''' <summary>
    ''' Sets focus to the first word line when the word panel is visible, else to the first phrase
    ''' line when that panel is visible. With no such line the focus is cleared and the panels are
    ''' redrawn empty.
    ''' </summary>
    Friend Sub SetFocus(ByVal vblnSetFocusToControl As Boolean)
        Dim vVLin As clsVLin = Nothing

        If Not mVEntry Is Nothing AndAlso mVEntry.mintNVLin > 0 Then
            If mPanelWrd.PnlVisible Then vVLin = mVEntry.FirstVLinOfWrd
            If vVLin Is Nothing And mPanelPhr.PnlVisible Then
                vVLin = mVEntry.FirstVLinOfPhr
            End If
        End If
        If vVLin Is Nothing Then
            mFocus.Clear()
            SetFocusRefresh(False)
        Else
            SetFocus(vVLin, False, vblnSetFocusToControl)
        End If
    End Sub
    ''' <summary>
    ''' Focuses a line, on its separator box or on its text, with the focus type chosen from the
    ''' line kind, then refreshes and optionally moves keyboard focus.
    ''' </summary>
    Friend Sub SetFocus(ByVal vVLin As clsVLin, ByVal vblnFocusOnSep As Boolean, _
                        ByVal vblnSetFocusToControl As Boolean)

        mFocus.CurLin = vVLin
        If vVLin.IsWrd Then
            If vblnFocusOnSep Then
                mFocus.Type = clsCurFocus.menuType.WrdSep
            Else
                mFocus.Type = clsCurFocus.menuType.Wrd
            End If
        Else
            If vblnFocusOnSep Then
                mFocus.Type = clsCurFocus.menuType.PhrSep
            Else
                mFocus.Type = clsCurFocus.menuType.Phr
            End If
        End If
        SetFocusRefresh(vblnSetFocusToControl)

    End Sub
    ''' <summary>
    ''' Focuses a gap; the type is word or phrase according to the gap's parent line.
    ''' </summary>
    Friend Sub SetFocus(ByVal vVGap As clsVGap, ByVal vblnSetFocusToControl As Boolean)

        mFocus.CurGap = vVGap
        If vVGap.ParentLin.IsWrd Then
            mFocus.Type = clsCurFocus.menuType.Wrd
        Else
            mFocus.Type = clsCurFocus.menuType.Phr
        End If
        SetFocusRefresh(vblnSetFocusToControl)

    End Sub
    ''' <summary>
    ''' Focuses an add element on its text or its separator.
    ''' </summary>
    Friend Sub SetFocus(ByVal vVAddElem As clsVAddElem, ByVal vblnFocusOnSep As Boolean, _
                        ByVal vblnSetFocusToControl As Boolean)

        mFocus.CurAddElem = vVAddElem
        If vblnFocusOnSep Then
            mFocus.Type = clsCurFocus.menuType.AddSep
        Else
            mFocus.Type = clsCurFocus.menuType.Add
        End If
        SetFocusRefresh(vblnSetFocusToControl)

    End Sub
    ''' <summary>
    ''' Focuses a media element. The element may be Nothing when it comes from an empty media
    ''' control.
    ''' </summary>
    Friend Sub SetFocus(ByVal vVMedElem As clsVMedElem, ByVal vblnSetFocusToControl As Boolean)

        mFocus.CurMedElem = vVMedElem
        mFocus.Type = clsCurFocus.menuType.Med
        SetFocusRefresh(vblnSetFocusToControl)

    End Sub
    ''' <summary>
    ''' Reacts to the add-group scroll bar: its value is a 1-based index into mVAdds. Out-of-range
    ''' indices, missing groups and groups without elements change only the number label; otherwise
    ''' the first element in type order is focused.
    ''' </summary>
    Friend Sub SetFocusOfHsbAdds()
        Dim vintIAdd As Integer
        Dim vVAdds As clsVAdds
        Dim vVAddElemSequence() As clsVAddElem

        ShowHsbAddNum()
        vintIAdd = mPanelAdd.mhsbNN.Value
        If vintIAdd <= 0 Or vintIAdd > mintNVAdds Then Exit Sub
        vVAdds = mVAdds(vintIAdd)
        If vVAdds Is Nothing Then Exit Sub
        vVAddElemSequence = AddElemSequence(vVAdds)
        If Not vVAddElemSequence Is Nothing AndAlso vVAddElemSequence.Length > 0 Then
            frmDBEdit.FocusSetAway()
            SetFocus(vVAddElemSequence(0), False, True)
        End If
    End Sub
    ''' <summary>
    ''' Reacts to the media-group scroll bar: focuses the first element of the first media type that
    ''' has one. When the group is empty, focus goes to the group's owner, a line, add element or
    ''' gap, in that order of checks.
    ''' </summary>
    Friend Sub SetFocusOfHsbMeds()
        Dim vintIMed As Integer
        Dim vintI As Integer
        Dim vVMeds As clsVMeds
        Dim vVMedTypeSequence() As clsVMedType

        ShowHsbMedNum()
        vintIMed = mPanelMed.mhsbNN.Value
        If vintIMed < 1 Or vintIMed > mintNVMeds Then Exit Sub
        vVMeds = mVMeds(vintIMed)
        If vVMeds Is Nothing Then Exit Sub
        vVMedTypeSequence = MedTypeSequence(vVMeds)
        'find first medium at any level, beginning at first level
        If vVMedTypeSequence.Length <= 0 Then Exit Sub
        For vintI = 0 To vVMedTypeSequence.Length - 1
            If vVMedTypeSequence(vintI).mintNElem > 0 Then
                frmDBEdit.FocusSetAway()
                SetFocus(vVMedTypeSequence(vintI).mElem(0), True)
                Exit Sub
            End If
        Next
        'no media for this line/addElem/gap but focus should be set here:
        If vVMeds.BelongsToLin Then
            frmDBEdit.FocusSetAway()
            SetFocus(vVMeds.ParentLin, False, True)
        ElseIf vVMeds.BelongsToAddElem Then
            frmDBEdit.FocusSetAway()
            SetFocus(vVMeds.ParentAddElem, False, True)
        ElseIf vVMeds.BelongsToGap Then
            frmDBEdit.FocusSetAway()
            SetFocus(vVMeds.ParentGap, True)
        End If

    End Sub
    ''' <summary>
    ''' The order matters: offsets follow the new focus, mappings follow the offsets, the controls
    ''' are drawn, and only then is the control for the focus looked up, since that lookup reads the
    ''' mappings.
    ''' </summary>
    Private Sub SetFocusRefresh(ByVal vblnSetFocusToControl As Boolean)

        RefreshOffsets()
        RefreshRefs()
        ShowAll()
        If vblnSetFocusToControl Then SetFocusToControl()

    End Sub
    ''' <summary>
    ''' Shows the position as current / total, or a 'none' text when the entry has no add groups.
    ''' </summary>
    Private Sub ShowHsbAddNum()

        If mintNVAdds > 0 Then
            mPanelAdd.mlblNum.Text = modCommonVar.Tx(modMain.Ty("Zusatz  ~1 / ~2§04332§"), _
                                            modCommonVar.CultStr(mPanelAdd.mhsbNN.Value), _
                                            modCommonVar.CultStr(mintNVAdds))
        Else
            mPanelAdd.mlblNum.Text = modMain.Ty("Zusatz  (keiner)§04333§")
        End If

    End Sub
    Private Sub ShowHsbMedNum()

        If mintNVMeds > 0 Then
            mPanelMed.mlblNum.Text = modCommonVar.Tx(modMain.Ty("~1 / ~2§04334§"), _
                                            modCommonVar.CultStr(mPanelMed.mhsbNN.Value), _
                                            modCommonVar.CultStr(mintNVMeds))
        Else
            mPanelMed.mlblNum.Text = modMain.Ty("(leer)§04335§")
        End If

    End Sub
    ''' <summary>
    ''' Called when a word rich text box receives focus: finds its slot, focuses its line (and
    ''' possibly a gap), or clears focus for an empty slot, and records this instance as focused.
    ''' </summary>
    Friend Sub EnterWrd(ByVal rtf As RichTextBox)
        Dim vintI As Integer

        For vintI = 1 To mintWrdControlCount
            If rtf Is mPanelWrd.mrtfText(vintI) Then
                If mVLinOfWrdControl(vintI) Is Nothing Then
                    mFocus.Clear()
                Else
                    EnterWrdOrPhr(rtf, mVLinOfWrdControl(vintI))
                End If
                mFocEntry = Me
                mintFocPart = mintPart
                Exit For
            End If
        Next
        frmDBEdit.TxtLastSearchLostFocus()
    End Sub
    Friend Sub EnterPhr(ByVal rtf As RichTextBox)
        Dim vintI As Integer

        For vintI = 1 To mintPhrControlCount
            If rtf Is mPanelPhr.mrtfText(vintI) Then
                If mVLinOfPhrControl(vintI) Is Nothing Then
                    mFocus.Clear()
                Else
                    EnterWrdOrPhr(rtf, mVLinOfPhrControl(vintI))
                End If
                mFocEntry = Me
                mintFocPart = mintPart
                Exit For
            End If
        Next
        frmDBEdit.TxtLastSearchLostFocus()
    End Sub
    ''' <summary>
    ''' Reads the control back into the converter to find which gap the selection lies in. Gap
    ''' numbers are 1-based; 0 or a number above the line's gap count focuses the whole line, so a
    ''' selection in gap 2 focuses mVGap(1).
    ''' </summary>
    Private Sub EnterWrdOrPhr(ByVal rtf As RichTextBox, ByVal vVLin As clsVLin)
        Dim intGapNum As Integer

        If vVLin Is Nothing Then Exit Sub

        mRTF.FromControl(rtf, mVF.Stys)
        intGapNum = mRTF.GapNumOfSelection(rtf.SelectionStart, rtf.SelectionLength)
        If intGapNum <= 0 OrElse vVLin.mintNVGap < intGapNum Then
            SetFocus(vVLin, False, False)
        Else
            SetFocus(vVLin.mVGap(intGapNum - 1), False)
        End If
    End Sub
    ''' <summary>
    ''' Separator handlers follow the pattern of EnterWrd but always focus on the separator.
    ''' </summary>
    Friend Sub EnterWrdSep(ByVal txt As TextBox)
        Dim vintI As Integer

        For vintI = 1 To mintWrdControlCount
            If txt Is mPanelWrd.mtxtSep(vintI) Then
                If mVLinOfWrdControl(vintI) Is Nothing Then
                    mFocus.Clear()
                Else
                    SetFocus(mVLinOfWrdControl(vintI), True, False)
                End If
                mFocEntry = Me
                mintFocPart = mintPart
                Exit For
            End If
        Next
        frmDBEdit.TxtLastSearchLostFocus()
    End Sub
    Friend Sub EnterPhrSep(ByVal txt As TextBox)
        Dim vintI As Integer

        For vintI = 1 To mintPhrControlCount
            If txt Is mPanelPhr.mtxtSep(vintI) Then
                If mVLinOfPhrControl(vintI) Is Nothing Then
                    mFocus.Clear()
                Else
                    SetFocus(mVLinOfPhrControl(vintI), True, False)
                End If
                mFocEntry = Me
                mintFocPart = mintPart
                Exit For
            End If
        Next
        frmDBEdit.TxtLastSearchLostFocus()
    End Sub
    ''' <summary>
    ''' Add handlers map the control to its slot's element; an empty slot clears the focus.
    ''' </summary>
    Friend Sub EnterAdd(ByVal rtf As RichTextBox)
        Dim i As Integer

        For i = 1 To mintAddControlCount
            If rtf Is mPanelAdd.mrtfText(i) Then
                If mVAddElemOfAddControl(i) Is Nothing Then
                    mFocus.Clear()
                Else
                    SetFocus(mVAddElemOfAddControl(i), False, False)
                End If
                mFocEntry = Me
                mintFocPart = mintPart
                Exit For
            End If
        Next
        frmDBEdit.TxtLastSearchLostFocus()
    End Sub
    Friend Sub EnterAddSep(ByVal txt As TextBox)
        Dim i As Integer

        For i = 1 To mintAddControlCount
            If txt Is mPanelAdd.mtxtSep(i) Then
                If mVAddElemOfAddControl(i) Is Nothing Then
                    mFocus.Clear()
                Else
                    SetFocus(mVAddElemOfAddControl(i), True, False)
                End If
                mFocEntry = Me
                mintFocPart = mintPart
                Exit For
            End If
        Next
        frmDBEdit.TxtLastSearchLostFocus()
    End Sub
    ''' <summary>
    ''' Media slots are 0-based; the slot's element, which may be Nothing, is focused without a
    ''' Nothing check.
    ''' </summary>
    Friend Sub EnterMed(ByVal txt As TextBox)
        Dim i As Integer

        For i = 0 To mintMedControlCount - 1
            If txt Is mPanelMed.mtxtMed(i) Then
                SetFocus(mVMedElemOfMedControl(i), False)
                mFocEntry = Me
                mintFocPart = mintPart
                Exit For
            End If
        Next
        frmDBEdit.TxtLastSearchLostFocus()
    End Sub
    ''' <summary>
    ''' Flattens a group's elements into one array following mintAddTypeInd. Counts 2, 0, 1, 0, 0
    ''' across the types give three items: the two of type 0, then the one of type 2. Nothing is
    ''' returned when there are no elements, and callers test for that.
    ''' </summary>
    Private Function AddElemSequence(ByVal vVAdds As clsVAdds) As clsVAddElem()
        Dim vintNElem As Integer
        Dim vintI As Integer
        Dim vVAddType As clsVAddType
        Dim vVAddElemSequence() As clsVAddElem
        Dim vintIElem As Integer
        Dim vintIAddType As Integer

        vintNElem = 0
        For vintI = 1 To mintNAddTypeInd
            vintNElem += vVAdds.mType(mintAddTypeInd(vintI)).mintNElem
        Next
        If vintNElem = 0 Then
            AddElemSequence = Nothing
        Else
            ReDim vVAddElemSequence(vintNElem - 1)
            vintNElem = 0
            For vintI = 1 To mintNAddTypeInd
                vintIAddType = mintAddTypeInd(vintI)
                vVAddType = vVAdds.mType(vintIAddType)
                If vVAddType.mintNElem > 0 Then
                    For vintIElem = 0 To vVAddType.mintNElem - 1
                        vVAddElemSequence(vintNElem) = vVAddType.mElem(vintIElem)
                        vintNElem += 1
                    Next
                End If
            Next
            AddElemSequence = vVAddElemSequence
        End If
    End Function
    ''' <summary>
    ''' Returns one entry per configured media type, including types without elements, so media
    ''' control positions stay fixed. Nothing is returned only when no types are configured.
    ''' </summary>
    Private Function MedTypeSequence(ByVal vVMeds As clsVMeds) As clsVMedType()
        Dim vintI As Integer
        Dim vintIMedTypeInd As Integer
        Dim vVMedTypeSequence() As clsVMedType
        Dim vintIMedType As Integer

        If mintNMedTypeInd = 0 Then
            MedTypeSequence = Nothing
        Else
            ReDim vVMedTypeSequence(mintNMedTypeInd - 1)

            vintI = 0
            For vintIMedTypeInd = 1 To mintNMedTypeInd
                vintIMedType = mintMedTypeInd(vintIMedTypeInd)
                vVMedTypeSequence(vintI) = vVMeds.mType(vintIMedType)
                vintI += 1
            Next
            MedTypeSequence = vVMedTypeSequence
        End If
    End Function
    ''' <summary>
    ''' First media element of the focused group, taken from the first type whose HasElem is true;
    ''' Nothing when there is no group or no element.
    ''' </summary>
    Friend ReadOnly Property FirstVMedElem() As clsVMedElem
        Get
            Dim vVMedTypeSequence() As clsVMedType
            Dim vintI As Integer

            If mFocus.CurMeds Is Nothing Then
                FirstVMedElem = Nothing
                Exit Property
            End If
            vVMedTypeSequence = MedTypeSequence(mFocus.CurMeds)
            If vVMedTypeSequence Is Nothing OrElse vVMedTypeSequence.Length = 0 Then
                FirstVMedElem = Nothing
                Exit Property
            End If
            For vintI = 0 To vVMedTypeSequence.Length - 1
                If vVMedTypeSequence(vintI).HasElem Then
                    FirstVMedElem = vVMedTypeSequence(vintI).mElem(0)
                    Exit Property
                End If
            Next
            FirstVMedElem = Nothing
        End Get
    End Property
    ''' <summary>
    ''' First and last add elements of the focused group, in sequence order.
    ''' </summary>
    Friend ReadOnly Property FirstVAddElem() As clsVAddElem
        Get
            Dim vVAddElemSequence() As clsVAddElem

            If mFocus.CurAdds Is Nothing Then
                FirstVAddElem = Nothing
                Exit Property
            End If
            vVAddElemSequence = AddElemSequence(mFocus.CurAdds)
            If vVAddElemSequence Is Nothing OrElse vVAddElemSequence.Length = 0 Then
                FirstVAddElem = Nothing
                Exit Property
            End If
            FirstVAddElem = vVAddElemSequence(0)
        End Get
    End Property
    Friend ReadOnly Property LastVAddElem() As clsVAddElem
        Get
            Dim vVAddElemSequence() As clsVAddElem

            If mFocus.CurAdds Is Nothing Then
                LastVAddElem = Nothing
                Exit Property
            End If
            vVAddElemSequence = AddElemSequence(mFocus.CurAdds)
            If vVAddElemSequence Is Nothing OrElse vVAddElemSequence.Length = 0 Then
                LastVAddElem = Nothing
                Exit Property
            End If
            LastVAddElem = vVAddElemSequence(vVAddElemSequence.Length - 1)
        End Get
    End Property
    ''' <summary>
    ''' Neighbour lookups need at least two elements. The last element has no next and the first no
    ''' previous, and both give Nothing.
    ''' </summary>
    Friend ReadOnly Property NextVAddElem() As clsVAddElem
        Get
            Dim vVAddElem As clsVAddElem
            Dim vVAddElemSequence() As clsVAddElem
            Dim vintI As Integer

            vVAddElem = mFocus.CurAddElem
            If vVAddElem Is Nothing Then
                NextVAddElem = Nothing
                Exit Property
            End If
            vVAddElemSequence = AddElemSequence(mFocus.CurAdds)
            If vVAddElemSequence Is Nothing OrElse vVAddElemSequence.Length < 2 Then
                NextVAddElem = Nothing
                Exit Property
            End If
            For vintI = 0 To vVAddElemSequence.Length - 2
                If vVAddElemSequence(vintI) Is vVAddElem Then
                    NextVAddElem = vVAddElemSequence(vintI + 1)
                    Exit Property
                End If
            Next
            NextVAddElem = Nothing
        End Get
    End Property
    Friend ReadOnly Property PreviousVAddElem() As clsVAddElem
        Get
            Dim vVAddElem As clsVAddElem
            Dim vVAddElemSequence() As clsVAddElem
            Dim vintI As Integer

            vVAddElem = mFocus.CurAddElem
            If vVAddElem Is Nothing Then
                PreviousVAddElem = Nothing
                Exit Property
            End If
            vVAddElemSequence = AddElemSequence(mFocus.CurAdds)
            If vVAddElemSequence Is Nothing OrElse vVAddElemSequence.Length < 2 Then
                PreviousVAddElem = Nothing
                Exit Property
            End If
            For vintI = 1 To vVAddElemSequence.Length - 1
                If vVAddElemSequence(vintI) Is vVAddElem Then
                    PreviousVAddElem = vVAddElemSequence(vintI - 1)
                    Exit Property
                End If
            Next
            PreviousVAddElem = Nothing
        End Get
    End Property
    ''' <summary>
    ''' Rebuilds the media-group list in display order: for each line its own media, then media of
    ''' its add elements, then for each gap the gap's media and its add elements' media. Empty
    ''' groups are listed only when the entry uses blank lines.
    ''' </summary>
    Friend Sub CreateMedsList(ByVal vblnSetHsbToFocusedMeds As Boolean)
        mintNVMeds = 0
        If mVEntry Is Nothing Then Exit Sub
        Dim blnIncludeEmptyMeds As Boolean = mVEntry.mblnBlankLines

        For vintI As Integer = 0 To mVEntry.mintNVLin - 1
            Dim vVLin As clsVLin = mVEntry.mVLin(vintI)

            CreateMedsListAdd(vVLin.mVMeds, blnIncludeEmptyMeds)
            CreateMedsListFind(vVLin.mVAdds, blnIncludeEmptyMeds)
            If vVLin.mintNVGap > 0 Then
                For vintIGap As Integer = 0 To vVLin.mintNVGap - 1
                    CreateMedsListAdd(vVLin.mVGap(vintIGap).mVMeds, blnIncludeEmptyMeds)
                    CreateMedsListFind(vVLin.mVGap(vintIGap).mVAdds, blnIncludeEmptyMeds)
                Next vintIGap
            End If
        Next vintI
        If vblnSetHsbToFocusedMeds Then SetHsbMeds(mFocus.CurMeds)

    End Sub
    ''' <summary>
    ''' Walks type indices 0 to 4 directly rather than through mintAddTypeInd.
    ''' </summary>
    Private Sub CreateMedsListFind(ByVal vVAdds As clsVAdds, ByVal vblnIncludeEmptyMeds As Boolean)

        If vVAdds.IsEmpty Then Exit Sub

        With vVAdds
            For vintT As Integer = 0 To 4
                With .mType(vintT)
                    If .mintNElem > 0 Then
                        For vintIElem As Integer = 0 To .mintNElem - 1
                            With .mElem(vintIElem)
                                CreateMedsListAdd(.mVMeds, vblnIncludeEmptyMeds)
                            End With
                        Next vintIElem
                    End If
                End With
            Next vintT
        End With

    End Sub
    ''' <summary>
    ''' Grows in steps: when the count passes the upper bound the array is resized to count+10, so
    ''' from the initial one slot, the first group added gives slots up to index 11.
    ''' </summary>
    Private Sub CreateMedsListAdd(ByVal vVMeds As clsVMeds, ByVal vblnIncludeEmptyMeds As Boolean)

        If vblnIncludeEmptyMeds OrElse Not vVMeds.IsEmpty Then
            mintNVMeds += 1
            If mintNVMeds > UBound(mVMeds) Then
                ReDim Preserve mVMeds(mintNVMeds + 10)
            End If
            mVMeds(mintNVMeds) = vVMeds
        End If
    End Sub

    ''' <summary>
    ''' Same collection for add groups: the line's group, then each gap's group. Slot 0 is reset to
    ''' Nothing and entries above the count are ignored.
    ''' </summary>
    Friend Sub CreateAddsList(ByVal vblnSetHsbToFocusedAdds As Boolean)
        mintNVAdds = 0
        mVAdds(0) = Nothing
        If mVEntry Is Nothing Then Exit Sub
        Dim blnIncludeEmptyAdds As Boolean = mVEntry.mblnBlankLines

        For vintI As Integer = 0 To mVEntry.mintNVLin - 1
            Dim vVLin As clsVLin = mVEntry.mVLin(vintI)
            CreateAddsListAdd(vVLin.mVAdds, blnIncludeEmptyAdds)
            If vVLin.mintNVGap > 0 Then
                For vintIGap As Integer = 0 To vVLin.mintNVGap - 1
                    CreateAddsListAdd(vVLin.mVGap(vintIGap).mVAdds, blnIncludeEmptyAdds)
                Next vintIGap
            End If
        Next vintI
        If vblnSetHsbToFocusedAdds Then SetHsbAdds(mFocus.CurAdds)

    End Sub
    Private Sub CreateAddsListAdd(ByVal vVAdds As clsVAdds, ByVal vblnIncludeEmptyAdds As Boolean)

        If vblnIncludeEmptyAdds OrElse Not vVAdds.IsEmpty Then
            mintNVAdds += 1
            If mintNVAdds > UBound(mVAdds) Then
                ReDim Preserve mVAdds(mintNVAdds + 10)
            End If
            mVAdds(mintNVAdds) = vVAdds
        End If
    End Sub
    ''' <summary>
    ''' 1-based position of a group in the list, or 0 when it is Nothing or not listed; the media
    ''' overload works the same way.
    ''' </summary>
    Friend Function IndexOf(ByVal vVAdds As clsVAdds) As Integer
        If vVAdds Is Nothing Then Return 0
        Dim vIndexOf As Integer = 0

        For vintI As Integer = 1 To mintNVAdds
            If vVAdds Is mVAdds(vintI) Then
                vIndexOf = vintI
                Exit For
            End If
        Next vintI
        IndexOf = vIndexOf
    End Function
    Friend Function IndexOf(ByVal vVMeds As clsVMeds) As Integer
        If vVMeds Is Nothing Then Return 0
        Dim vIndexOf As Integer = 0

        For vintI As Integer = 1 To mintNVMeds
            If vVMeds Is mVMeds(vintI) Then
                vIndexOf = vintI
                Exit For
            End If
        Next vintI
        IndexOf = vIndexOf
    End Function
    ''' <summary>
    ''' Sets range and position of the add-group bar with mblnChangingHsb raised around the change.
    ''' A group not in the list (index 0) puts the bar on 1, and an empty list still gets range 1 to
    ''' 1.
    ''' </summary>
    Friend Sub SetHsbAdds(Optional ByVal vSetToVAdds As clsVAdds = Nothing)

        mPanelAdd.mblnChangingHsb = True
        ScrollBarMinMaxLarge(mPanelAdd.mhsbNN, 1, modCommonVar.MaxInt(mintNVAdds, 1), 1)
        mPanelAdd.mhsbNN.Value = modCommonVar.MaxInt(IndexOf(vSetToVAdds), 1)
        mPanelAdd.mblnChangingHsb = False
        ShowHsbAddNum()
    End Sub
    Friend Sub SetHsbMeds(Optional ByVal vSetToVMeds As clsVMeds = Nothing)

        mPanelMed.mblnChangingHsb = True
        ScrollBarMinMaxLarge(mPanelMed.mhsbNN, 1, modCommonVar.MaxInt(mintNVMeds, 1), 1)
        mPanelMed.mhsbNN.Value = modCommonVar.MaxInt(IndexOf(vSetToVMeds), 1)
        mPanelMed.mblnChangingHsb = False
        ShowHsbMedNum()
    End Sub
    Friend ReadOnly Property VAddsCount() As Integer
        Get
            VAddsCount = mintNVAdds
        End Get
    End Property
    Friend ReadOnly Property VMedsCount() As Integer
        Get
            VMedsCount = mintNVMeds
        End Get
    End Property
    ''' <summary>
    ''' Gives direct access to slot 0 of the media list, which the list-building routines do not
    ''' fill.
    ''' </summary>
    Friend Property FirstVMeds() As clsVMeds
        Get
            FirstVMeds = mVMeds(0)
        End Get
        Set(ByVal value As clsVMeds)
            mVMeds(0) = value
        End Set
    End Property
    ''' <summary>
    ''' In blank-line mode, adds an empty element after the focused one when it is the last of its
    ''' type, its type is not Giv, and it has text other than empty or one space, or media. Focus is
    ''' then taken again from the control and both group lists are rebuilt. Returns whether a line
    ''' was added; outside blank-line mode it returns False.
    ''' </summary>
    Friend Function InsertAddLineCheck(ByVal rtf As RichTextBox) As Boolean
        Dim vblnInsert As Boolean = False
        Dim vVAddElem As clsVAddElem = mFocus.CurAddElem

        If Not mVEntry.mblnBlankLines Then Exit Function

        If Not vVAddElem Is Nothing Then
            If vVAddElem.ParentAddType.Type <> genuAT.Giv Then
                If vVAddElem.IsLastInType Then
                    If rtf.Text <> "" AndAlso rtf.Text <> " " Then vblnInsert = True
                    If Not vVAddElem.mVMeds Is Nothing Then
                        If Not vVAddElem.mVMeds.IsEmpty Then vblnInsert = True
                    End If
                End If
            End If
        End If
        If vblnInsert Then
            InsertAddLine(vVAddElem.ParentAddType, vVAddElem.IndexInType + 1)
            EnterAdd(rtf)
            CreateAddsList(True)
            CreateMedsList(True)
        End If
        InsertAddLineCheck = vblnInsert
    End Function
    ''' <summary>
    ''' Same rule for vocabulary lines: the last line of the word or phrase block gets an empty line
    ''' after it when it has text, add content or media.
    ''' </summary>
    Friend Function InsertVokLineCheck(ByVal rtf As RichTextBox) As Boolean
        Dim vblnInsert As Boolean = False
        Dim vVLin As clsVLin = mFocus.CurLin

        If Not mVEntry.mblnBlankLines Then Exit Function

        If Not vVLin Is Nothing Then
            If vVLin.IsLastVLinInWrdOrPhr Then
                If rtf.Text <> "" AndAlso rtf.Text <> " " Then
                    vblnInsert = True
                ElseIf Not vVLin.mVAdds Is Nothing AndAlso Not vVLin.mVAdds.IsEmpty Then
                    vblnInsert = True
                ElseIf Not vVLin.mVMeds Is Nothing AndAlso Not vVLin.mVMeds.IsEmpty Then
                    vblnInsert = True
                End If
            End If
        End If
        If vblnInsert Then
            InsertVokLine(vVLin.IsPhr, vVLin.IndexInEntry + 1)
            If vVLin.IsWrd Then
                EnterWrd(rtf)
            Else
                EnterPhr(rtf)
            End If
            CreateAddsList(True)
            CreateMedsList(True)
        End If
        InsertVokLineCheck = vblnInsert
    End Function
    ''' <summary>
    ''' Inserts an empty normal line into the word or phrase block at the given position and
    ''' refreshes the form's warning display.
    ''' </summary>
    Friend Sub InsertVokLine(ByVal vblnInsertInPhr As Boolean, ByVal vintInsertAt As Integer)
        mVEntry.InsertEmptyLin(vblnInsertInPhr, vintInsertAt, clsVLin.menuType.Normal)
        frmDBEdit.ShowVokWarning()
    End Sub
    ''' <summary>
    ''' After deletion focus moves to the line now at the deleted index, limited to the last line;
    ''' deleting index 4 of 5 lines focuses index 3. When no lines remain, focus is released and the
    ''' panels redrawn.
    ''' </summary>
    Friend Sub DeleteVokLine(ByVal vVLinDelete As clsVLin, _
                          ByVal vblnSetFocusToNextLin As Boolean)

        Dim vintIndex As Integer

        vintIndex = vVLinDelete.IndexInEntry
        mVEntry.DeleteVLin(vintIndex)
        If mVEntry.mintNVLin > 0 Then
            vintIndex = modCommonVar.MinMaxInt(vintIndex, 0, mVEntry.mintNVLin - 1)
            SetFocus(mVEntry.mVLin(vintIndex), False, True)
        Else
            mFocus.Lost()
            ShowAll()
        End If
        frmDBEdit.ShowVokWarning()
    End Sub
    Friend Sub InsertAddLine(ByVal vVAddType As clsVAddType, ByVal vintInsertAt As Integer)
        vVAddType.InsertEmptyElem(vintInsertAt)
    End Sub
    ''' <summary>
    ''' The neighbour is chosen before deleting, while the sequence still holds the element: the
    ''' next one, else the previous, else the parent line. Without the focus flag, only the deletion
    ''' is done and nothing is redrawn.
    ''' </summary>
    Friend Sub DeleteAddElem(ByVal vVAddElemDelete As clsVAddElem, _
                             ByVal vblnSetFocusToNextElem As Boolean)

        Dim vintNext As Integer
        Dim vVAddElemSequence() As clsVAddElem
        Dim vVAddElemNext As clsVAddElem = Nothing
        Dim vVLinNext As clsVLin = Nothing

        If vblnSetFocusToNextElem Then
            vVAddElemSequence = AddElemSequence(vVAddElemDelete.ParentAdds)
            vVAddElemNext = Nothing
            vVLinNext = vVAddElemDelete.ParentLin
            For vintNext = 0 To vVAddElemSequence.Length - 1
                If vVAddElemSequence(vintNext) Is vVAddElemDelete Then
                    If vintNext < vVAddElemSequence.Length - 1 Then
                        vVAddElemNext = vVAddElemSequence(vintNext + 1)
                    ElseIf vintNext > 0 Then
                        vVAddElemNext = vVAddElemSequence(vintNext - 1)
                    Else
                        vVAddElemNext = Nothing
                    End If
                    Exit For
                End If
            Next vintNext
        End If
        vVAddElemDelete.ParentAddType.DeleteVElem(vVAddElemDelete.IndexInType)

        If vblnSetFocusToNextElem Then
            If Not vVAddElemNext Is Nothing Then
                SetFocus(vVAddElemNext, False, True)
            ElseIf Not vVLinNext Is Nothing Then
                SetFocus(vVLinNext, False, True)
            Else
                mFocus.Lost()
                ShowAll()
            End If
        End If
    End Sub
    Friend Function VLinOfWrdControl(ByVal vintIndex As Integer) As clsVLin
        If vintIndex < 1 Or vintIndex > mintWrdControlCount Then
            VLinOfWrdControl = Nothing
        Else
            VLinOfWrdControl = mVLinOfWrdControl(vintIndex)
        End If
    End Function
    Friend Function VLinOfPhrControl(ByVal vintIndex As Integer) As clsVLin
        If vintIndex < 1 Or vintIndex > mintPhrControlCount Then
            VLinOfPhrControl = Nothing
        Else
            VLinOfPhrControl = mVLinOfPhrControl(vintIndex)
        End If
    End Function
    ''' <summary>
    ''' Applies a style to the selection of the focused rich text box, keeping meta markers, and
    ''' gives it focus again; with no rich text focus an error sound plays.
    ''' </summary>
    Friend Sub SetStyleToSelection(ByVal vintISty As Integer)
        Dim rtf As RichTextBox = Nothing

        rtf = FocusedRtf()

        If Not rtf Is Nothing Then
            mRTF.SetRTFToStylePreservingMeta(rtf, mVF.Stys, vintISty, mVF.MainCS(mintPart), _
                                             msngDisplaySizeFac, 0, modMain.gColors)
            modCommonControl.SecureSetFocus(rtf)
        Else
            clsAudio.PlayErrorSound()
        End If
    End Sub
    ''' <summary>
    ''' Writes the focused rich text back into its line or add element. For lines, when the text
    ''' changed or formatting was dropped the control is redrawn from the stored text and the
    ''' add-group list rebuilt, since the text decides the line's gaps; the caret is restored only
    ''' when formatting was kept.
    ''' </summary>
    Friend Function ReadFocusedRtf() As Boolean
        Dim vintSelStart As Integer
        Dim vintSelLen As Integer
        Dim blnTextChanged As Boolean
        Dim vblnIgnoreFormatting As Boolean
        Dim vVLin As clsVLin
        Dim rtfFocus As RichTextBox
        Dim vVAddElemFocus As clsVAddElem

        Select Case Me.mFocus.Type
            Case clsCurFocus.menuType.Wrd, clsCurFocus.menuType.Phr
                vVLin = Me.mFocus.CurLin
                If vVLin Is Nothing Then
                    ReadFocusedRtf = False
                    Exit Function
                End If
                rtfFocus = RtfVokOfVLin(vVLin)
                If rtfFocus Is Nothing Then
                    ReadFocusedRtf = False
                    Exit Function
                End If
                vintSelStart = rtfFocus.SelectionStart
                vintSelLen = rtfFocus.SelectionLength
                mRTF.FromControl(rtfFocus, mVF.Stys)
                vVLin.SetNewText(mRTF.ToVocFormat(mVF.Stys, True, True, vblnIgnoreFormatting), blnTextChanged)
                If vblnIgnoreFormatting Or blnTextChanged Then
                    mRTF.FromVocFormat(vVLin.mstrText, Me.FocusDefStyTag, True, False, mVF.Stys)
                    mRTF.ToControl(rtfFocus, msngDisplaySizeFac, 0, "", mVF.Stys, mVF.MainCS(mintPart), modMain.gColors, False)
                    If Not vblnIgnoreFormatting Then
                        rtfFocus.SelectionStart = vintSelStart
                        rtfFocus.SelectionLength = modCommonVar.MaxInt(vintSelLen, 0)
                    End If
                    Me.CreateAddsList(True)
                End If
                ReadFocusedRtf = True

            Case clsCurFocus.menuType.Add
                vVAddElemFocus = Me.mFocus.CurAddElem
                If vVAddElemFocus Is Nothing Then
                    ReadFocusedRtf = False
                    Exit Function
                End If
                rtfFocus = RtfAddOfVAddElem(vVAddElemFocus)
                If rtfFocus Is Nothing Then
                    ReadFocusedRtf = False
                    Exit Function
                End If
                mRTF.FromControl(rtfFocus, mVF.Stys)
                vVAddElemFocus.SetNewText(mRTF.ToVocFormat(mVF.Stys, False, True, False))
                ReadFocusedRtf = True

            Case Else
                ReadFocusedRtf = False
        End Select
    End Function
    ''' <summary>
    ''' Writes a media text box into the model: the index picks the media type, and the trimmed text
    ''' goes to that type's element at the current level. When the type has fewer elements than the
    ''' level, non-empty text is appended as a new element. Returns True only when the model
    ''' changed.
    ''' </summary>
    Friend Function ReadFocusedTxtMed(ByVal txt As TextBox, ByVal vshoIndex As Short) As Boolean
        Dim vVMeds As clsVMeds
        Dim vVMedType As clsVMedType
        Dim vVMedElem As clsVMedElem
        Dim vVMedTypeSequence() As clsVMedType
        Dim strText As String

        With Focus
            If .Type <> clsCurFocus.menuType.Med Then
                ReadFocusedTxtMed = False
                Exit Function
            End If
            vVMeds = .CurMeds
            If vVMeds Is Nothing Then
                ReadFocusedTxtMed = False
                Exit Function
            End If
            vVMedTypeSequence = MedTypeSequence(mFocus.CurMeds)
            If vVMedTypeSequence Is Nothing OrElse vshoIndex >= vVMedTypeSequence.Length Then
                ReadFocusedTxtMed = False
                Exit Function
            End If
            vVMedType = vVMedTypeSequence(vshoIndex)

            strText = Trim(txt.Text)
            If vVMedType.mintNElem >= mintMedLevel Then
                vVMedElem = vVMedType.mElem(mintMedLevel - 1)
                If vVMedElem.mstrText <> strText Then
                    vVMedElem.mstrText = strText
                    ReadFocusedTxtMed = True
                Else
                    ReadFocusedTxtMed = False
                End If
            Else
                If strText <> "" Then
                    vVMedType.AddElem(strText, False)
                    ReadFocusedTxtMed = True
                Else
                    ReadFocusedTxtMed = False
                End If
            End If
        End With
    End Function
    ''' <summary>
    ''' Rich text box of the focused word, phrase or add text; Nothing for other focus kinds or when
    ''' the item is off screen.
    ''' </summary>
    Friend Function FocusedRtf() As RichTextBox
        Select Case Me.mFocus.Type
            Case clsCurFocus.menuType.Wrd, clsCurFocus.menuType.Phr
                FocusedRtf = Me.RtfVokOfVLin(Me.mFocus.CurLin)
            Case clsCurFocus.menuType.Add
                FocusedRtf = Me.RtfAddOfVAddElem(Me.mFocus.CurAddElem)
            Case Else
                FocusedRtf = Nothing
        End Select

    End Function
    ''' <summary>
    ''' Plain text box of the focused separator or media element, or Nothing.
    ''' </summary>
    Friend Function FocusedTxt() As TextBox
        Select Case Me.mFocus.Type
            Case clsCurFocus.menuType.WrdSep, clsCurFocus.menuType.PhrSep
                FocusedTxt = TxtVokSepOfVLin(Me.mFocus.CurLin)
            Case clsCurFocus.menuType.AddSep
                FocusedTxt = TxtAddSepOfVAddElem(Me.mFocus.CurAddElem)
            Case clsCurFocus.menuType.Med
                FocusedTxt = TxtMedOfVMedElem(Me.mFocus.CurMedElem)
            Case Else
                FocusedTxt = Nothing
        End Select

    End Function
    ''' <summary>
    ''' For rich text the replacement is inserted with the given style and no meta marker.
    ''' Separators accept plain text, while media focus and any other case play an error sound.
    ''' </summary>
    Friend Sub ReplaceSelectedText(ByVal vstrNewText As String, ByVal vintISty As Integer)
        'Replaces text in the selection of the focused RichTextBox
        Dim rtf As RichTextBox = Nothing
        Dim txt As TextBox = Nothing

        rtf = FocusedRtf()
        If Not rtf Is Nothing Then
            mRTF.ReplaceSelectedText(rtf, vstrNewText, mVF.Stys, vintISty, mVF.MainCS(mintPart), _
                                     clsRTF.menuMeta.None, _
                                     msngDisplaySizeFac, 0, modMain.gColors)
            modCommonControl.SecureSetFocus(rtf)
        Else
            Select Case Me.mFocus.Type
                Case clsCurFocus.menuType.WrdSep, clsCurFocus.menuType.PhrSep, clsCurFocus.menuType.AddSep
                    txt = FocusedTxt()
                    If Not txt Is Nothing Then
                        txt.SelectedText = vstrNewText
                        modCommonControl.SecureSetFocus(txt)
                    Else
                        clsAudio.PlayErrorSound()
                    End If
                Case clsCurFocus.menuType.Med
                    clsAudio.PlayErrorSound()

                Case Else
                    clsAudio.PlayErrorSound()
            End Select
        End If
    End Sub
    ''' <summary>
    ''' Inserts the sort character with the sort meta marker, then puts the caret after it, or
    ''' before it when the style is reversed, and applies the style there.
    ''' </summary>
    Friend Sub ReplaceSelectedTextBySort(ByVal vintISty As Integer)
        'Replace by a special sort character
        Dim CurPos As Integer
        Dim rtf As RichTextBox = Nothing

        rtf = FocusedRtf()
        If Not rtf Is Nothing Then
            CurPos = rtf.SelectionStart
            mRTF.ReplaceSelectedText(rtf, "°", mVF.Stys, vintISty, mVF.MainCS(mintPart), _
                                     clsRTF.menuMeta.Sort, _
                                     msngDisplaySizeFac, 0, modMain.gColors)
            modCommonControl.SecureSetFocus(rtf)
            If Not mVF.Stys.mSty(vintISty).mblnReverse Then
                CurPos += 1
            End If
            rtf.SelectionStart = CurPos
            SetStyleToSelection(vintISty)
        Else
            clsAudio.PlayErrorSound()
        End If
    End Sub
    ''' <summary>
    ''' Wraps the current selection of the focused line in a new gap. Positions are converted when
    ''' styles are reversed, both markers are inserted, and the text is saved, re-rendered and
    ''' selected again. Any exception is reported as a high-level error.
    ''' </summary>
    Friend Sub CreateGap(ByVal vintISty As Integer)
        Dim CurPos1, CurPos2 As Integer
        Dim blnTextChanged As Boolean
        Dim intNGap As Integer
        Dim vVLin As clsVLin
        Dim rtf As RichTextBox

        Try
            rtf = FocusedRtf()
            If rtf Is Nothing Then
                Exit Sub
            End If
            mRTF.FromControl(rtf, mVF.Stys)
            CurPos1 = rtf.SelectionStart
            CurPos2 = CurPos1 + rtf.SelectionLength

            vVLin = mFocus.CurLin
            intNGap = vVLin.mintNVGap

            ' With reversed styles the converter text is turned so that start and end are counted
            ' in stored order; the swap keeps them ascending.
            If mVF.Stys.HasReverse Then
                mRTF.Turn(mVF.Stys)
                CurPos1 = mRTF.TurnedPos(CurPos1, mVF.Stys)
                CurPos2 = mRTF.TurnedPos(CurPos2, mVF.Stys)
                If CurPos1 > CurPos2 Then SwapInt(CurPos1, CurPos2)
            End If

            ' Insert positions are 1-based and the new gap number is the line's gap count + 1. The
            ' end marker goes one further because the begin marker already shifts the text; a
            ' selection at 3 of length 4 puts '[' at 4 and ']' at 9.
            mRTF.InsertIntoRTF(CurPos1 + 1, "[", ChrW(vintISty), _
                               ChrW(intNGap + 1), clsRTF.menuMeta.GapBegin)
            mRTF.InsertIntoRTF(CurPos2 + 2, "]", ChrW(vintISty), _
                               ChrW(intNGap + 1), clsRTF.menuMeta.GapEnd)

            ' Both positions shift by the inserted begin marker, so the restored selection covers
            ' the gap content without its brackets.
            CurPos1 += 1
            CurPos2 += 1

            If mVF.Stys.HasReverse Then
                mRTF.Turn(mVF.Stys)
                CurPos1 = mRTF.TurnedPos(CurPos1, mVF.Stys)
                CurPos2 = mRTF.TurnedPos(CurPos2, mVF.Stys)
                If CurPos1 > CurPos2 Then SwapInt(CurPos1, CurPos2)
            End If
            ' Saving and reloading the line renders the new gap, and both group lists are rebuilt
            ' because the new gap brings its own add and media groups.
            vVLin.SetNewText(mRTF.ToVocFormat(mVF.Stys, True, True, False), blnTextChanged)
            mRTF.FromVocFormat(vVLin.mstrText, Me.FocusDefStyTag, True, False, mVF.Stys)
            mRTF.ToControl(rtf, msngDisplaySizeFac, 0, "", mVF.Stys, mVF.MainCS(mintPart), modMain.gColors, False)

            Me.CreateAddsList(True)
            Me.CreateMedsList(True)

            modCommonControl.SecureSetFocus(rtf)
            rtf.SelectionStart = CurPos1
            rtf.SelectionLength = modCommonVar.MaxInt(CurPos2 - CurPos1, 0)
            If rtf.SelectionLength = 0 Then
                Me.SetStyleToSelection(vintISty)
            End If
        Catch exc As Exception
            ErrorMsg(genuErrorLevel.High, exc)
        End Try
    End Sub
    ''' <summary>
    ''' Removes the gap around the caret: searches the meta string backward from the selection start
    ''' for a begin marker and forward for an end marker, and requires both to carry the same gap
    ''' number. Otherwise a message asks the user to place the cursor inside the gap.
    ''' </summary>
    Friend Sub RemoveGap(ByVal vintISty As Integer)
        Dim CurPos1, CurPos2 As Integer
        Dim intI As Integer
        Dim vblnRemoved As Boolean
        Dim intPos As Integer
        Dim intGapNum As Integer
        Dim blnTextChanged As Boolean
        Dim vVLin As clsVLin
        Dim rtf As RichTextBox

        Try
            'Find the GapNum whose Sel begins, or ends, or includes beginning or end of the cursor
            rtf = FocusedRtf()
            If rtf Is Nothing Then
                Exit Sub
            End If
            mRTF.FromControl(rtf, mVF.Stys)
            CurPos1 = rtf.SelectionStart
            CurPos2 = CurPos1 + rtf.SelectionLength
            vVLin = mFocus.CurLin

            If mVF.Stys.HasReverse Then
                mRTF.Turn(mVF.Stys)
                CurPos1 = mRTF.TurnedPos(CurPos1, mVF.Stys)
                CurPos2 = mRTF.TurnedPos(CurPos2, mVF.Stys)
                If CurPos1 > CurPos2 Then SwapInt(CurPos1, CurPos2)
            End If

            vblnRemoved = False
            ' A caret at position 0 cannot be inside a gap, so nothing is searched and the message
            ' follows.
            If CurPos1 <> 0 Then
                intPos = InStrRev(mRTF.mstrMeta, ChrW(1), CurPos1)
                If intPos <> 0 Then
                    intGapNum = modCommonVar.SecureAscW(Mid(mRTF.mstrGap, intPos, 1), 0)
                    If intGapNum <> 0 Then
                        intI = InStr(CurPos1, mRTF.mstrMeta, ChrW(2))
                        If intI <> 0 AndAlso modCommonVar.SecureAscW(Mid(mRTF.mstrGap, intI, 1), 0) = intGapNum Then
                            ' The selection must lie between the markers. The end marker is
                            ' deleted first so the begin marker's position is still valid for the
                            ' second deletion.
                            If intPos < intI And CurPos2 <= intI And CurPos1 < intI Then 'the gap includes the cursor
                                vblnRemoved = True
                                mRTF.DeleteFromRTF(intI, 1)
                                mRTF.DeleteFromRTF(intPos, 1)
                            End If
                        End If
                    End If
                End If
            End If
            If Not vblnRemoved Then
                MsgBoxWithProgramTitle(modMain.Ty("Bitte setzen Sie den Cursor in die Lücke, " & _
                  "die Sie löschen möchten, und klicken Sie erneut auf 'Lücke löschen'!§04336§"), MsgBoxStyle.OkOnly)
            Else
                ' Removing the begin marker moves everything after it one place left, so both
                ' selection ends shift back by one.
                CurPos1 -= 1 'remove gap begin
                CurPos2 -= 1 'remove gap begin
                If mVF.Stys.HasReverse Then
                    mRTF.Turn(mVF.Stys)
                    CurPos1 = mRTF.TurnedPos(CurPos1, mVF.Stys)
                    CurPos2 = mRTF.TurnedPos(CurPos2, mVF.Stys)
                    If CurPos1 > CurPos2 Then SwapInt(CurPos1, CurPos2)
                End If

                vVLin.SetNewText(mRTF.ToVocFormat(mVF.Stys, True, True, False), blnTextChanged)
                'reposition gap numbers and metas:
                mRTF.FromVocFormat(vVLin.mstrText, Me.FocusDefStyTag, True, False, mVF.Stys)
                mRTF.ToControl(rtf, msngDisplaySizeFac, 0, "", mVF.Stys, mVF.MainCS(mintPart), modMain.gColors, False)

                Me.CreateAddsList(True)
                Me.CreateMedsList(True)
            End If

            ' Both outcomes return focus to the control and restore the selection; an empty
            ' selection gets the given style.
            modCommonControl.SecureSetFocus(rtf)
            rtf.SelectionStart = CurPos1
            rtf.SelectionLength = modCommonVar.MaxInt(CurPos2 - CurPos1, 0)
            If rtf.SelectionLength = 0 Then
                Me.SetStyleToSelection(vintISty)
            End If
        Catch exc As Exception
            ErrorMsg(genuErrorLevel.High, exc)
        End Try
    End Sub
End Class
