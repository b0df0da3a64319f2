Option Strict Off
Option Explicit On

''' <summary>
''' Holds the layout of one printed piece: its text, its style and its box from mintXPos/mintYPos to
''' mintXEnd/mintYEnd. CopyFromPrePrin fills the placement and link fields, clsPrinSty.Calc fills
''' mPrinSty and mintISty, and MoveX/MoveY shift the finished box.
''' </summary>
Friend Class clsPrin
    ''' <summary>
    ''' TurnTextIfReverse reverses this string together with mstrTextRed, so the two stay in the
    ''' same character order.
    ''' </summary>
    Friend mstrText As String ' Actual displayed text, l33t style possibly
    Friend mstrTextRed As String ' Actual displayed text without l33t codes and other prompt help features
    Friend mintISty As Integer
    ''' <summary>
    ''' Created in New and owned by this piece. Clear and CopyFrom change its fields but never
    ''' replace it, so it is never shared with another clsPrin.
    ''' </summary>
    Friend mPrinSty As clsPrinSty ' Style to be used at printing
    Friend mintXPos As Integer
    Friend mintYPos As Integer ' Start of possible Descenders (ascent+GapMore[2/3])
    Friend mintXEnd As Integer
    Friend mintYEnd As Integer ' End of possible Descenders (Me.YPos+descent+GapMore[1/3])
    ''' <summary>
    ''' Raw value. The Ascent property scales it for sub- and superscript text that is not a symbol.
    ''' </summary>
    Friend mintAscent As Integer ' Maximal height of a line
    Friend mintDescent As Integer
    Friend mintLin As Integer
    Friend mintPar As Integer
    Friend mintCol As Integer
    Friend mintTable As Integer
    Friend meintCont As clsVP.menuCont
    Friend meintField As clsVP.menuField
    ''' <summary>
    ''' mVLin, mVGap, mVAddElem and mVMedElem are links to layout objects owned elsewhere. Clear
    ''' sets them to Nothing, while CopyFrom and CopyFromPrePrin copy only the references.
    ''' </summary>
    Friend mVLin As clsVLin
    Friend mVGap As clsVGap
    Friend mVAddElem As clsVAddElem
    Friend mVMedElem As clsVMedElem
    Friend meintMedTypeView As modMain.genuMTView
    Friend mblnVisible As Boolean
    Friend mintTrueWidth As Integer
    Friend mintSpaceWidth As Integer
    ''' <summary>
    ''' Offset added to mintYPos to get the text's start, as the trailing notes describe.
    ''' </summary>
    Friend mintIPP As Integer ' - TextMinY: Text is displayed from clsPrin.YPos + clsPrin.mintIPP
    Friend mintIPPMid As Integer ' - TextMidY
    Friend mintFillIn As Integer
    ''' <summary>
    ''' Resets every field while keeping the existing mPrinSty object. It calls mPrinSty.Clear, so
    ''' it needs mPrinSty to be set; after Dispose it would throw a NullReferenceException.
    ''' </summary>
    Friend Sub Clear()
        mstrText = ""
        mstrTextRed = ""
        mintISty = 0
        mPrinSty.Clear()
        mintXPos = 0
        mintYPos = 0
        mintXEnd = 0
        mintYEnd = 0
        mintAscent = 0
        mintDescent = 0
        mintLin = 0
        mintPar = 0
        mintCol = 0
        mintTable = 0
        meintCont = clsVP.menuCont.Unknown
        meintField = clsVP.menuField.None
        mVLin = Nothing
        mVGap = Nothing
        mVAddElem = Nothing
        mVMedElem = Nothing
        meintMedTypeView = modMain.genuMTView.Unknown
        mblnVisible = False
        mintTrueWidth = 0
        mintSpaceWidth = 0
        mintIPP = 0
        mintIPPMid = 0
        mintFillIn = 0
    End Sub
    ''' <summary>
    ''' Drops the style object only. Clear and CopyFrom call through mPrinSty, so neither may be
    ''' used on this instance after Dispose.
    ''' </summary>
    Friend Sub Dispose()
        mPrinSty = Nothing
    End Sub
    ''' <summary>
    ''' Field-by-field copy. mPrinSty gets its own values through clsPrinSty.CopyFrom, but the four
    ''' layout links end up pointing at the same objects as the source.
    ''' </summary>
    Friend Sub CopyFrom(ByVal vSource As clsPrin)
        mstrText = vSource.mstrText
        mstrTextRed = vSource.mstrTextRed
        mintISty = vSource.mintISty
        ' Copies values into the existing style object instead of taking the source's reference.
        ' This keeps later style changes on one piece from reaching the other.
        mPrinSty.CopyFrom(vSource.mPrinSty)
        mintXPos = vSource.mintXPos
        mintYPos = vSource.mintYPos
        mintXEnd = vSource.mintXEnd
        mintYEnd = vSource.mintYEnd
        mintAscent = vSource.mintAscent
        mintDescent = vSource.mintDescent
        mintLin = vSource.mintLin
        mintPar = vSource.mintPar
        mintCol = vSource.mintCol
        mintTable = vSource.mintTable
        meintCont = vSource.meintCont
        meintField = vSource.meintField
        mVLin = vSource.mVLin
        mVGap = vSource.mVGap
        mVAddElem = vSource.mVAddElem
        mVMedElem = vSource.mVMedElem
        meintMedTypeView = vSource.meintMedTypeView
        mblnVisible = vSource.mblnVisible
        mintTrueWidth = vSource.mintTrueWidth
        mintSpaceWidth = vSource.mintSpaceWidth
        mintIPP = vSource.mintIPP
        mintIPPMid = vSource.mintIPPMid
        mintFillIn = vSource.mintFillIn
    End Sub
    ''' <summary>
    ''' Sets only placement and link data taken from the pre-layout piece. Text, mintISty, the box
    ''' coordinates and the ascent/descent are left untouched and must be set by later steps, such
    ''' as clsPrinSty.Calc for mintISty.
    ''' </summary>
    Friend Sub CopyFromPrePrin( _
            ByVal vPrePrin As clsPrePrin, _
            ByVal vintICol As Integer, _
            ByVal vintIPar As Integer, _
            ByVal vintITable As Integer _
    )
        With Me
            .mintPar = vintIPar
            .mintCol = vintICol
            ' The table index is kept or replaced by 0 depending on vintICol > 0. For example,
            ' column 0 with table 3 stores table 0, while column 2 with table 3 stores table 3.
            .mintTable = IIfInt((vintICol > 0), vintITable, 0)
            .meintCont = vPrePrin.meintCont
            .mVLin = vPrePrin.mVLin
            .meintField = vPrePrin.meintField
            .mVGap = vPrePrin.mVGap
            .mVAddElem = vPrePrin.mVAddElem
            .mVMedElem = vPrePrin.mVMedElem
            .meintMedTypeView = vPrePrin.meintMedTypeView
            .mintFillIn = vPrePrin.mintFillIn
            .mblnVisible = vPrePrin.mblnVisible
            ' The layout widths come from the _px fields of the pre-layout piece;
            ' ExtraGapMarkSpace later derives its margin from mintSpaceWidth.
            .mintTrueWidth = vPrePrin.mintLayoutTrueWidth_px
            .mintSpaceWidth = vPrePrin.mintLayoutSpaceWidth_px
        End With
    End Sub
    ''' <summary>
    ''' Chooses which linked object's mVMeds to return from meintField. It returns Nothing when that
    ''' link is missing, for FileName, and for any field value not listed.
    ''' </summary>
    Friend ReadOnly Property CorrespondingVMeds() As clsVMeds
        Get
            ' Returns not a local but a remote VMeds.
            ' VMeds are "local" in clsVLin etc, but not in clsPrePrin!
            CorrespondingVMeds = Nothing
            With Me
                ' A TextSep piece with no media element stops here with Nothing, whatever
                ' meintField holds.
                If .meintCont = clsVP.menuCont.TextSep And .mVMedElem Is Nothing Then Exit Property
                Select Case .meintField
                    Case clsVP.menuField.Main
                        If .mVLin Is Nothing Then Exit Property
                        CorrespondingVMeds = .mVLin.mVMeds
                    Case clsVP.menuField.Gap
                        If .mVGap Is Nothing Then Exit Property
                        CorrespondingVMeds = .mVGap.mVMeds
                    Case clsVP.menuField.Add
                        If .mVAddElem Is Nothing Then Exit Property
                        CorrespondingVMeds = .mVAddElem.mVMeds
                    Case clsVP.menuField.FileName ' No mVMeds
                End Select
            End With
        End Get
    End Property
    ''' <summary>
    ''' Hit test with every edge inclusive. For a box from X 10 to 20 and Y 5 to 15, the point (20,
    ''' 15) counts as inside.
    ''' </summary>
    Friend Function Contains(ByVal vintX As Integer, ByVal vintY As Integer) As Boolean
        With Me
            Contains = .mintXPos <= vintX And .mintXEnd >= vintX And .mintYPos <= vintY And .mintYEnd >= vintY
        End With
    End Function
    Friend ReadOnly Property ExtraGapMarkSpace() As Integer
        Get
            ' Forty percent of the space width, converted to Integer with VB's round-half-to-even
            ' rule. A space width of 12 gives 4.8, which becomes 5; a width of 10 gives exactly 4.
            ExtraGapMarkSpace = .4 * mintSpaceWidth
        End Get
    End Property
    ''' <summary>
    ''' True only when the picture option embeds pictures, the content is SymbolMed and the media is
    ''' shown as a picture; all three are needed.
    ''' </summary>
    Friend Function IsPic(ByVal vVPLayoutPicOpt As clsPicStyle) As Boolean
        IsPic = vVPLayoutPicOpt.mblnPicEmbedded And meintCont = clsVP.menuCont.SymbolMed And meintMedTypeView = modMain.genuMTView.Pic
    End Function
    ''' <summary>
    ''' True for the three Symbol content kinds, and False for every other kind because the result
    ''' keeps its default.
    ''' </summary>
    Friend ReadOnly Property IsSymbol() As Boolean
        Get
            Select Case meintCont
                Case clsVP.menuCont.SymbolMed, clsVP.menuCont.SymbolInf, clsVP.menuCont.SymbolPhr
                    IsSymbol = True
            End Select
        End Get
    End Property
    Friend ReadOnly Property IsTextOrTextSep() As Boolean
        Get
            Select Case meintCont
                Case clsVP.menuCont.Text, clsVP.menuCont.TextSep
                    IsTextOrTextSep = True
            End Select
        End Get
    End Property
    ''' <summary>
    ''' Ascent used for layout. Symbols keep the raw value even when their style is sub- or
    ''' superscript, while other sub- or superscript pieces get 1.5 times it. The conversion to
    ''' Integer rounds half to even, so 7 gives 10.5, which becomes 10, and 9 gives 13.5, which
    ''' becomes 14.
    ''' </summary>
    Friend ReadOnly Property Ascent() As Integer
        Get
            If Me.IsSymbol Then
                Ascent = mintAscent
            ElseIf Me.mPrinSty.mblnSubScript Then
                Ascent = 1.5 * mintAscent
            ElseIf Me.mPrinSty.mblnSuperScript Then
                Ascent = 1.5 * mintAscent
            Else
                Ascent = mintAscent
            End If
        End Get
    End Property
    ' --- additions for exact cursor positioning
    Friend Sub MoveX(ByVal vintStep As Integer)
        ' Moving start and end by the same step keeps Width unchanged.
        mintXPos = mintXPos + vintStep
        mintXEnd = mintXEnd + vintStep
    End Sub
    Friend Sub MoveY(ByVal vintStep As Integer)
        ' Start and end move together, so Height stays the same.
        mintYPos = mintYPos + vintStep
        mintYEnd = mintYEnd + vintStep
    End Sub
    Friend ReadOnly Property Width() As Integer
        Get
            Width = mintXEnd - mintXPos
        End Get
    End Property
    Friend ReadOnly Property Height() As Integer
        Get
            Height = mintYEnd - mintYPos
        End Get
    End Property
    ''' <summary>
    ''' Reverses both text forms when the style is reversed. A second call would restore the
    ''' original order, so it should run only once per piece.
    ''' </summary>
    Friend Sub TurnTextIfReverse()
        If mPrinSty.mblnReverse Then
            mstrText = StrReverse(mstrText)
            mstrTextRed = StrReverse(mstrTextRed)
        End If
    End Sub
    ''' <summary>
    ''' Each mismatch exits with the default False; the result is True only when table, paragraph
    ''' and column all match.
    ''' </summary>
    Friend Function BelongsToTableParCol(ByVal vintTable As Integer, ByVal vintPar As Integer, ByVal vintCol As Integer) As Boolean
        If Me.mintTable <> vintTable Then Exit Function
        If Me.mintPar <> vintPar Then Exit Function
        If Me.mintCol <> vintCol Then Exit Function
        BelongsToTableParCol = True
    End Function
    Public Sub New()
        MyBase.New()
        ' Creating the style here is what lets Clear, CopyFrom and Calc's Apply step use mPrinSty
        ' without a null check.
        mPrinSty = New clsPrinSty()
    End Sub
End Class

''' <summary>
''' A font description for one piece. It is built either from a style index with the constructor or
''' step by step in Calc, and it turns into a System.Drawing.Font through ToFont.
''' </summary>
Friend Class clsPrinSty
    Friend mstrName As String
    Friend mshoCharSet As Short
    Friend msngSize As Single
    Friend mcolColor As System.Drawing.Color
    Friend mblnBold As Boolean
    Friend mblnItalic As Boolean
    Friend mblnUnderline As Boolean
    Friend mblnStrikeOut As Boolean
    Friend mblnSuperScript As Boolean
    Friend mblnSubScript As Boolean
    Friend mblnHidden As Boolean
    Friend mblnReverse As Boolean
    Friend mblnRightToLeft As Boolean
    Friend Sub New()
        MyBase.New()
    End Sub
    ''' <summary>
    ''' Uses the style named by the mask's mintValidSty. CopyFromSty does not set the size or
    ''' character set, so both are filled in here afterwards.
    ''' </summary>
    Friend Sub New(ByVal vStys As clsStys, ByVal vMask As clsPrinStyMask, ByVal vColors As clsColors, ByVal vintScaleAdd As Integer)
        MyBase.New()
        CopyFromSty(vStys.mSty(vMask.mintValidSty), vColors)
        mshoCharSet = 0
        msngSize = vStys.StyToFontSize(vMask.mintValidSty, vintScaleAdd, True)
    End Sub
    ''' <summary>
    ''' mcolColor gets clsColors.ClearColor() instead of the default Color structure.
    ''' </summary>
    Friend Sub Clear()
        mstrName = ""
        mshoCharSet = 0
        msngSize = 0
        mcolColor = clsColors.ClearColor()
        mblnBold = False
        mblnItalic = False
        mblnUnderline = False
        mblnStrikeOut = False
        mblnSuperScript = False
        mblnSubScript = False
        mblnHidden = False
        mblnReverse = False
        mblnRightToLeft = False
    End Sub
    Friend Sub CopyFrom(ByVal vSource As clsPrinSty)
        mstrName = vSource.mstrName
        mshoCharSet = vSource.mshoCharSet
        msngSize = vSource.msngSize
        mcolColor = vSource.mcolColor
        mblnBold = vSource.mblnBold
        mblnItalic = vSource.mblnItalic
        mblnUnderline = vSource.mblnUnderline
        mblnStrikeOut = vSource.mblnStrikeOut
        mblnSuperScript = vSource.mblnSuperScript
        mblnSubScript = vSource.mblnSubScript
        mblnHidden = vSource.mblnHidden
        mblnReverse = vSource.mblnReverse
        mblnRightToLeft = vSource.mblnRightToLeft
    End Sub
    ''' <summary>
    ''' When vblnTreatSubSuperScript is set and either script flag is on, the font is two thirds of
    ''' msngSize; for example, 12 points becomes 8. Size is always given in points together with
    ''' mshoCharSet.
    ''' </summary>
    Friend Function ToFont( _
            ByVal vblnTreatSubSuperScript As Boolean _
    ) As System.Drawing.Font
        ' Will not work for e.g. Phonetic (Lernerfolg), reason not found...
        If vblnTreatSubSuperScript And (mblnSuperScript Or mblnSubScript) Then
            ToFont = NewSecureFont(mstrName, msngSize * 2 / 3, FontStyleOfBln(mblnBold, mblnItalic, mblnUnderline, mblnStrikeOut), System.Drawing.GraphicsUnit.Point, mshoCharSet)
        Else
            ToFont = NewSecureFont(mstrName, msngSize, FontStyleOfBln(mblnBold, mblnItalic, mblnUnderline, mblnStrikeOut), System.Drawing.GraphicsUnit.Point, mshoCharSet)
        End If
    End Function
    ''' <summary>
    ''' Copies name, color and flags from a style but leaves msngSize and mshoCharSet as they were.
    ''' The color is resolved against vColors by the style's TextColor.
    ''' </summary>
    Friend Sub CopyFromSty(ByVal vTSty As clsSty, ByVal vColors As clsColors)
        With Me
            .mstrName = vTSty.mstrName
            .mcolColor = vTSty.TextColor(vColors)
            .mblnBold = vTSty.mblnBold
            .mblnItalic = vTSty.mblnItalic
            .mblnUnderline = vTSty.mblnUnderline
            .mblnStrikeOut = vTSty.mblnStrikeOut
            .mblnSuperScript = vTSty.mblnSuperScript
            .mblnSubScript = vTSty.mblnSubScript
            .mblnHidden = vTSty.mblnHidden
            .mblnReverse = vTSty.mblnReverse
            .mblnRightToLeft = vTSty.mblnRightToLeft
        End With
    End Sub
    ''' <summary>
    ''' This instance doubles as a cache of the last computed style, and vCurMask records the inputs
    ''' it was computed from. When the inputs are unchanged, all computation is skipped and only the
    ''' copy into vPrin runs.
    ''' </summary>
    Friend Sub Calc( _
            ByVal vPrin As clsPrin, _
            ByVal vPrePrin As clsPrePrin, _
            ByVal vStys As clsStys, _
            ByVal vintScaleAdd As Integer, _
            ByVal vCurMask As clsPrinStyMask, _
            ByVal vColors As clsColors _
    )
        Dim lintScaleAdd As Integer
        Dim lintIUseStyAdd As Integer
        ' Skips to Apply when the mask already holds this piece's style index and its three
        ' additions. The style already computed is then only applied to vPrin.
        If vCurMask.Matches(vPrePrin) Then GoTo Apply
        ' The mask is updated before any computing, so the next call with the same style index and
        ' additions takes the short path.
        vCurMask.CopyFrom(vPrePrin)
        ' Step 1: ValidSty, Colors
        If vStys.IsValidStyMainInd(vPrePrin.mintISty) Then
            vCurMask.mintValidSty = vPrePrin.mintISty
            CopyFromSty(vStys.mSty(vCurMask.mintValidSty), vColors)
        End If
        ' Step 2: StyAdd1,2,3
        lintScaleAdd = vintScaleAdd
        ' The three additions run in order 0, 1, 2, so a later one is applied on top of the
        ' earlier ones. Slots set to None are skipped.
        For lintIUseStyAdd = 0 To 2
            If vPrePrin.meintUseStyAdd(lintIUseStyAdd) <> clsVP.menuStyAdd.None Then
                ' The addition's style index is mintStyAdd1 plus the enum value of the addition.
                vStys.mSty(vStys.mintStyAdd1 + vPrePrin.meintUseStyAdd(lintIUseStyAdd)).SetFixStyleProperties(Me, vColors, lintScaleAdd)
            End If
        Next
        ' Step 3: Absolute Size
        msngSize = vStys.StyToFontSize(vCurMask.mintValidSty, lintScaleAdd, True)
Apply:
        ' Apply
        If Not vPrin Is Nothing Then
            ' Copies the values, so vPrin keeps its own style object, separate from this shared
            ' cache.
            vPrin.mPrinSty.CopyFrom(Me)
            vPrin.mintISty = vPrePrin.mintISty
        End If
    End Sub
End Class

''' <summary>
''' Width statistics and horizontal placement for one column. Right is derived from mintLeft and
''' mintWidth.
''' </summary>
Friend Class clsPrinCol
    Friend mintPars As Integer
    Friend mintWidthMax As Integer
    Friend mintWidthSum As Integer
    Friend mintWidthAvg As Integer
    Friend mintWidth As Integer
    Friend mintLeft As Integer
    Friend mblnFixTab As Boolean
    Public Sub New()
        MyBase.New()
    End Sub
    Friend Sub Clear()
        mintPars = 0
        mintWidthMax = 0
        mintWidthSum = 0
        mintWidthAvg = 0
        mintWidth = 0
        mintLeft = 0
        mblnFixTab = False
    End Sub
    Friend Sub CopyFrom(ByVal vSource As clsPrinCol)
        mintPars = vSource.mintPars
        mintWidthMax = vSource.mintWidthMax
        mintWidthSum = vSource.mintWidthSum
        mintWidthAvg = vSource.mintWidthAvg
        mintWidth = vSource.mintWidth
        mintLeft = vSource.mintLeft
        mblnFixTab = vSource.mblnFixTab
    End Sub
    Friend Sub MoveX(ByVal vintStep As Integer)
        ' Only mintLeft moves, and Right follows because it is computed from mintLeft and
        ' mintWidth.
        mintLeft = mintLeft + vintStep
    End Sub
    Friend ReadOnly Property Right() As Integer
        Get
            ' For example, left 100 and width 40 give 140.
            Right = mintLeft + mintWidth
        End Get
    End Property
End Class

''' <summary>
''' Column count and first-column offset for one table.
''' </summary>
Friend Class clsPrinTab
    Friend mintCols As Integer
    Friend mintColOffset As Integer ' Offset to first tab column (if not relative, then 0)
    Public Sub New()
        MyBase.New()
    End Sub
    Friend Sub Clear()
        With Me
            .mintCols = 0
            .mintColOffset = 0
        End With
    End Sub
    Friend Sub CopyFrom(ByVal vSource As clsPrinTab)
        With Me
            .mintCols = vSource.mintCols
            .mintColOffset = vSource.mintColOffset
        End With
    End Sub
End Class

''' <summary>
''' Vertical extent of a paragraph, with its table index and fixed-tab flag.
''' </summary>
Friend Class clsPrinPar
    Friend mintYPos As Integer
    Friend mintYEnd As Integer
    Friend mintTable As Integer
    Friend mblnFixTab As Boolean
    Public Sub New()
        MyBase.New()
    End Sub
    Friend Sub Clear()
        With Me
            .mintYPos = 0
            .mintYEnd = 0
            .mintTable = 0
            .mblnFixTab = False
        End With
    End Sub
    Friend Sub CopyFrom(ByVal vSource As clsPrinPar)
        With Me
            .mintYPos = vSource.mintYPos
            .mintYEnd = vSource.mintYEnd
            .mintTable = vSource.mintTable
            .mblnFixTab = vSource.mblnFixTab
        End With
    End Sub
    ' --- (5) method for exact cursor positioning
    Friend Sub SetY( _
            ByVal vParYRange As clsVPLayoutParYRange _
    )
        With Me
            ' Top comes from the range's YPos and bottom from its MaxYEnd.
            .mintYPos = vParYRange.YPos
            .mintYEnd = vParYRange.MaxYEnd
        End With
    End Sub
    Friend Sub MoveY(ByVal vintStep As Integer)
        mintYPos = mintYPos + vintStep
        mintYEnd = mintYEnd + vintStep
    End Sub
    ''' <summary>
    ''' Grows the paragraph in both directions: the top moves up by vintStepTop and the bottom moves
    ''' down by vintStepBottom. For example, 50..80 with steps 5 and 10 becomes 45..90.
    ''' </summary>
    Friend Sub EnlargeY(ByVal vintStepTop As Integer, ByVal vintStepBottom As Integer)
        mintYPos = mintYPos - vintStepTop
        mintYEnd = mintYEnd + vintStepBottom
    End Sub
End Class

''' <summary>
''' Vertical extent of a line, with the text band inside it and the largest ascent and descent of
''' its pieces.
''' </summary>
Friend Class clsPrinLin
    Friend mintYPos As Integer
    Friend mintYEnd As Integer
    Friend mintYPosText As Integer
    Friend mintYEndText As Integer
    Friend mintMaxAscent As Integer
    Friend mintMaxDescent As Integer
    Public Sub New()
        MyBase.New()
    End Sub
    ''' <summary>
    ''' Resets only the four Y values; mintMaxAscent and mintMaxDescent keep their current values,
    ''' although CopyFrom and SetAll do set them.
    ''' </summary>
    Friend Sub Clear()
        With Me
            .mintYPos = 0
            .mintYEnd = 0
            .mintYPosText = 0
            .mintYEndText = 0
        End With
    End Sub
    Friend Sub CopyFrom(ByVal vSource As clsPrinLin)
        With Me
            .mintYPos = vSource.mintYPos
            .mintYEnd = vSource.mintYEnd
            .mintYPosText = vSource.mintYPosText
            .mintYEndText = vSource.mintYEndText
            .mintMaxAscent = vSource.mintMaxAscent
            .mintMaxDescent = vSource.mintMaxDescent
        End With
    End Sub
    Friend Sub SetAll( _
            ByVal vLinYRange As clsVPLayoutLinYRange _
    )
        With Me
            .mintYPos = vLinYRange.YPos
            .mintYEnd = vLinYRange.MaxYEnd
            ' The text band starts at the line's own YPos, but it ends at MaxYEndText rather than
            ' MaxYEnd.
            .mintYPosText = vLinYRange.YPos
            .mintYEndText = vLinYRange.MaxYEndText
            .mintMaxAscent = vLinYRange.MaxAscent
            .mintMaxDescent = vLinYRange.MaxDescent
        End With
    End Sub
    ''' <summary>
    ''' Shifts all four Y values by the same step. The ascent and descent are heights, not
    ''' positions, so they stay the same.
    ''' </summary>
    Friend Sub MoveY(ByVal vintStep As Integer)
        mintYPos = mintYPos + vintStep
        mintYEnd = mintYEnd + vintStep
        mintYPosText = mintYPosText + vintStep
        mintYEndText = mintYEndText + vintStep
    End Sub
End Class

''' <summary>
''' Placement of one gap, with separate horizontal ranges for its text and its mark that share one
''' vertical range.
''' </summary>
Friend Class clsPrinGap
    Friend mintXPosText As Integer
    Friend mintXEndText As Integer
    Friend mintXPosMark As Integer
    Friend mintXEndMark As Integer
    Friend mintYPos As Integer
    Friend mintYEnd As Integer
    Friend mintFirstPrin As Integer
    Friend mintFillIn As Integer
    Public Sub New()
        MyBase.New()
    End Sub
    Friend Sub Clear()
        With Me
            .mintXPosText = 0
            .mintXEndText = 0
            .mintXPosMark = 0
            .mintXEndMark = 0
            .mintYPos = 0
            .mintYEnd = 0
            .mintFirstPrin = 0
            .mintFillIn = 0
        End With
    End Sub
    Friend Sub CopyFrom(ByVal vSource As clsPrinGap)
        With Me
            .mintXPosText = vSource.mintXPosText
            .mintXEndText = vSource.mintXEndText
            .mintXPosMark = vSource.mintXPosMark
            .mintXEndMark = vSource.mintXEndMark
            .mintYPos = vSource.mintYPos
            .mintYEnd = vSource.mintYEnd
            .mintFirstPrin = vSource.mintFirstPrin
            .mintFillIn = vSource.mintFillIn
        End With
    End Sub
    ' --- additions for exact cursor positioning
    Friend Function Contains(ByVal vintX As Integer, ByVal vintY As Integer) As Boolean
        With Me
            Contains = vintX >= .mintXPosMark And vintX <= .mintXEndMark And vintY >= .mintYPos And vintY <= .mintYEnd
        End With
    End Function
    ''' <summary>
    ''' The text and mark ranges move together, so their relative offset stays the same.
    ''' </summary>
    Friend Sub MoveX(ByVal vintStep As Integer)
        mintXPosText = mintXPosText + vintStep
        mintXEndText = mintXEndText + vintStep
        mintXPosMark = mintXPosMark + vintStep
        mintXEndMark = mintXEndMark + vintStep
    End Sub
    Friend Sub MoveY(ByVal vintStep As Integer)
        mintYPos = mintYPos + vintStep
        mintYEnd = mintYEnd + vintStep
    End Sub
End Class

''' <summary>
''' Border and background colors of a gap, plus a flag for an extra border, all fixed when the
''' object is created.
''' </summary>
Friend Class clsPrinGapStyle
    Friend mcolBorder As System.Drawing.Color
    Friend mcolBack As System.Drawing.Color
    Friend mblnExtraBorder As Boolean
    Friend Sub New(ByVal vcolBorder As System.Drawing.Color, ByVal vcolBack As System.Drawing.Color, ByVal vblnExtraBorder As Boolean)
        mcolBorder = vcolBorder
        mcolBack = vcolBack
        mblnExtraBorder = vblnExtraBorder
    End Sub
End Class

''' <summary>
''' Cache key for clsPrinSty.Calc: the last style index and its three additions, plus the valid
''' style index that was resolved for them.
''' </summary>
Friend Class clsPrinStyMask
    Private meintUseStyAdd(2) As clsVP.menuStyAdd
    ''' <summary>
    ''' Starts at -1, so the first Matches call fails unless the piece's style index is also -1.
    ''' </summary>
    Private mintISty As Integer = -1
    ''' <summary>
    ''' Not part of the key. Calc changes it only when the index is a valid main style, so otherwise
    ''' it keeps the last valid value, starting from 0.
    ''' </summary>
    Friend mintValidSty As Integer
    Friend Sub New()
        MyBase.New()
        meintUseStyAdd(0) = clsVP.menuStyAdd.None
        meintUseStyAdd(1) = clsVP.menuStyAdd.None
        meintUseStyAdd(2) = clsVP.menuStyAdd.None
        mintValidSty = 0
    End Sub
    ''' <summary>
    ''' All four values must be equal for True; the first difference exits with the default False.
    ''' </summary>
    Friend Function Matches(ByVal vPrePrin As clsPrePrin) As Boolean
        If mintISty <> vPrePrin.mintISty Then Exit Function
        If meintUseStyAdd(0) <> vPrePrin.meintUseStyAdd(0) Then Exit Function
        If meintUseStyAdd(1) <> vPrePrin.meintUseStyAdd(1) Then Exit Function
        If meintUseStyAdd(2) <> vPrePrin.meintUseStyAdd(2) Then Exit Function
        Matches = True
    End Function
    ''' <summary>
    ''' Records the key only. mintValidSty is left for Calc to set.
    ''' </summary>
    Friend Sub CopyFrom(ByVal vPrePrin As clsPrePrin)
        mintISty = vPrePrin.mintISty
        meintUseStyAdd(0) = vPrePrin.meintUseStyAdd(0)
        meintUseStyAdd(1) = vPrePrin.meintUseStyAdd(1)
        meintUseStyAdd(2) = vPrePrin.meintUseStyAdd(2)
    End Sub
End Class

''' <summary>
''' Print options for audio lists, read once from the print form, with the list files selected in
''' the main window.
''' </summary>
Friend Class clsPrintAudioListOpt
    Friend mblnInitialized As Boolean
    Friend mblnLandscape As Boolean
    Friend mintNColumns As Integer
    Friend msngFontSizeTitle As Single
    Friend msngFontSizeText As Single
    Friend msngParAddText As Single
    Friend mblnDrawMarks As Boolean
    Friend mstrAudioListPathFile() As String
    Public Sub New()
        MyBase.New()
    End Sub
    ''' <summary>
    ''' Reads the layout options from the print form and builds one path for each selected list
    ''' entry in the main window. mblnInitialized is set only at the end, so a failure partway
    ''' through leaves it unchanged.
    ''' </summary>
    Friend Sub GetFromFrm(ByVal frm As frmAudioPrint, ByVal frmMain As frmAudioMain)
        Dim lintIItem As Integer
        Dim lstrAudioListPath As String
        Dim lstrAudioList As String
        With frm
            mblnLandscape = BlnOfOpt(.optLandscape)
            mintNColumns = .mTxtColumns.ToInt
            msngFontSizeTitle = .mTxtFontSizeTitle.ToSng
            msngFontSizeText = .mTxtFontSizeText.ToSng
            msngParAddText = .mTxtParAddText.ToSng
            mblnDrawMarks = BlnOfChk(.chkDrawMarks)
        End With
        lstrAudioListPath = frmMain.CurAudioListPath
        ' With nothing selected the bound is -1, which gives an empty array and skips the loop.
        ReDim mstrAudioListPathFile(frmMain.lvwList.SelectedIndices.Count - 1)
        For lintIItem = 0 To frmMain.lvwList.SelectedIndices.Count - 1
            ' The index runs over the selection count and is used on SelectedItems, so the i-th
            ' path belongs to the i-th selected item.
            lstrAudioList = frmMain.lvwList.SelectedItems.Item(lintIItem).SubItems(0).Text
            ' Each file name is the item's first subitem text with the V5 suffix added, joined to
            ' the current audio list path.
            mstrAudioListPathFile(lintIItem) = PathAndFile(lstrAudioListPath, WithSuffix(lstrAudioList, gstrSUFFIX_DT(genuVersion.V5)))
        Next
        mblnInitialized = True
    End Sub
End Class
