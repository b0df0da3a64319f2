''' <summary>
''' Holds the proportions and fonts that clsGraphData.Calc turns into a pixel layout, and maps graph
''' parts to colors from gColors and to captions through Ty. The constructor stores the system type
''' and calls SetPrefs, which fixes every factor and font. Each color and caption getter then
''' branches on that stored type: Learn selects the Learn color entries and any other type the Tut
''' entries. Position-dependent colors take a menuCardPos, whose ordinals are the values
''' clsGraphData keeps per column in mintColOfBase.
''' </summary>
Friend Class clsGraphStyle
	
	
#Region " - Enums "
	
    ''' <summary>
    ''' Ordinals match clsGraphData.mintColOfBase: 0 for the first column, 1 for boxes, 2 for the
    ''' last column.
    ''' </summary>
    Friend Enum menuCardPos
		Supply
		Boxes
		Learned
	End Enum
	
#End Region
	
#Region " - Instance Variables (Style) "
	
	''' <summary>
	''' Written by both the constructor and SetPrefs; every color and caption getter reads it.
	''' </summary>
	Friend meintType As clsSystems.menuType
	
	''' <summary>
	''' False only for Learn; Calc then gives box numbers their own text row under the bases instead
	''' of centering them on the base front.
	''' </summary>
	Friend mblnPaintBoxNumOnBase As Boolean
    ' BaseW := Int(Width/((NBoxes + 1) * .BaseGapFac + 1 + .PropFacX))
	' BaseH := Int(.BaseThickFac * BaseW)
	Friend msngPropFacX As Single
	Friend msngPropFacY As Single
	''' <summary>
	''' Card width as a fraction of one width unit; at 0.75 the card is a quarter unit narrower than
	''' the base, split evenly on both sides by mintBaseXAdd.
	''' </summary>
	Friend msngBaseCardFac As Single
	''' <summary>
	''' Card pitch as a multiple of card thickness; with the Learn values a 22.7 px card is about
	''' 1.4 px thick and pitched about 2.2 px before Calc's rounding and floors.
	''' </summary>
	Friend msngCardGapFac As Single
	''' <summary>
	''' Column pitch in width units; Calc's divisor counts it once for each gap between columns.
	''' </summary>
	Friend msngBaseGapFac As Single
	Friend msngCardThickFac As Single
	''' <summary>
	''' Base front height in width units; with box numbers on the base, Calc may raise it to fit the
	''' box-number font.
	''' </summary>
	Friend msngBaseThickFac As Single
	''' <summary>
	''' Extra rows added below the side face's front-height span: one for bases, none for cards.
	''' </summary>
	Friend mintCardSideLarger As Integer
	Friend mintBaseSideLarger As Integer
	
	''' <summary>
	''' Their heights set the text row offsets and the band limits in Calc.
	''' </summary>
	Friend mfntVocMarkCount As Font
	Friend mfntVocCount As Font
	Friend mfntBoxNum As Font
	Friend mfntDelay As Font
	
#End Region
	
#Region " - Properties (Style) "
	
	''' <summary>
	''' Only the box-number placement and the two card factors depend on the type; all other factors
	''' and fonts are the same for every type.
	''' </summary>
	Private Sub SetPrefs(ByVal veintType As clsSystems.menuType, ByVal vblnForTheo As Boolean, ByVal vblnUseSystemColors As Boolean)
        meintType = veintType

        If veintType = clsSystems.menuType.Learn Then
            mblnPaintBoxNumOnBase = False
        Else
            mblnPaintBoxNumOnBase = True
        End If

        msngPropFacX = 0.3
        msngPropFacY = 0.5

        msngBaseCardFac = 0.75
        msngBaseGapFac = 1.4
        msngBaseThickFac = 0.25

        ' Other types get 0 for card spacing and thickness, so only Calc's floors size their
        ' cards.
        If veintType = clsSystems.menuType.Learn Then
            msngCardGapFac = 1.6
            msngCardThickFac = 0.06
        Else
            msngCardGapFac = 0
            msngCardThickFac = 0
        End If

        mintCardSideLarger = 0
        mintBaseSideLarger = 1

        ' All four fonts are 8-point Arial, differing only in bold or regular style.
        mfntVocMarkCount = NewSecureFont("Arial", 8, FontStyle.Bold)
        mfntVocCount = NewSecureFont("Arial", 8, FontStyle.Regular)
        mfntBoxNum = NewSecureFont("Arial", 8, FontStyle.Bold)
        mfntDelay = NewSecureFont("Arial", 8, FontStyle.Regular)
	End Sub
	
#End Region
	
#Region " - Properties and Functions (Colors) "
	
    ''' <summary>
    ''' As the Default property, indexing an instance with a menuCardPos returns this front color; a
    ''' value outside the three members reaches the end of the getter and yields the default Color.
    ''' </summary>
    Default Friend ReadOnly Property [ColBaseFront](ByVal veintCardPos As clsGraphStyle.menuCardPos) As System.Drawing.Color
		Get
			If meintType = clsSystems.menuType.Learn Then
				Select Case veintCardPos
					Case clsGraphStyle.menuCardPos.Supply : Return gColors(clsColors.menuType.LearnBaseFront_0)
					Case clsGraphStyle.menuCardPos.Boxes : Return gColors(clsColors.menuType.LearnBaseFront_1)
					Case clsGraphStyle.menuCardPos.Learned : Return gColors(clsColors.menuType.LearnBaseFront_2)
				End Select
			Else
				Select Case veintCardPos
					Case clsGraphStyle.menuCardPos.Supply : Return gColors(clsColors.menuType.TutBaseFront_0)
					Case clsGraphStyle.menuCardPos.Boxes : Return gColors(clsColors.menuType.TutBaseFront_1)
					Case clsGraphStyle.menuCardPos.Learned : Return gColors(clsColors.menuType.TutBaseFront_2)
				End Select
			End If
		End Get
	End Property
	
    ''' <summary>
    ''' Color of the slanted upper rows of each base bitmap.
    ''' </summary>
    Friend ReadOnly Property [ColBaseTop](ByVal veintCardPos As clsGraphStyle.menuCardPos) As System.Drawing.Color
		Get
			If meintType = clsSystems.menuType.Learn Then
				Select Case veintCardPos
					Case clsGraphStyle.menuCardPos.Supply : Return gColors(clsColors.menuType.LearnBaseTop_0)
					Case clsGraphStyle.menuCardPos.Boxes : Return gColors(clsColors.menuType.LearnBaseTop_1)
					Case clsGraphStyle.menuCardPos.Learned : Return gColors(clsColors.menuType.LearnBaseTop_2)
				End Select
			Else
				Select Case veintCardPos
					Case clsGraphStyle.menuCardPos.Supply : Return gColors(clsColors.menuType.TutBaseTop_0)
					Case clsGraphStyle.menuCardPos.Boxes : Return gColors(clsColors.menuType.TutBaseTop_1)
					Case clsGraphStyle.menuCardPos.Learned : Return gColors(clsColors.menuType.TutBaseTop_2)
				End Select
			End If
		End Get
	End Property
	
    ''' <summary>
    ''' Color of the side columns left of each base front face.
    ''' </summary>
    Friend ReadOnly Property [ColBaseSide](ByVal veintCardPos As clsGraphStyle.menuCardPos) As System.Drawing.Color
		Get
			If meintType = clsSystems.menuType.Learn Then
				Select Case veintCardPos
					Case clsGraphStyle.menuCardPos.Supply : Return gColors(clsColors.menuType.LearnBaseSide_0)
					Case clsGraphStyle.menuCardPos.Boxes : Return gColors(clsColors.menuType.LearnBaseSide_1)
					Case clsGraphStyle.menuCardPos.Learned : Return gColors(clsColors.menuType.LearnBaseSide_2)
				End Select
			Else
				Select Case veintCardPos
					Case clsGraphStyle.menuCardPos.Supply : Return gColors(clsColors.menuType.TutBaseSide_0)
					Case clsGraphStyle.menuCardPos.Boxes : Return gColors(clsColors.menuType.TutBaseSide_1)
					Case clsGraphStyle.menuCardPos.Learned : Return gColors(clsColors.menuType.TutBaseSide_2)
				End Select
			End If
		End Get
	End Property
	
    ''' <summary>
    ''' Replaces the front color only on the lit Boxes base; its top and side keep the Boxes colors.
    ''' </summary>
    Friend ReadOnly Property [ColBaseLight]() As System.Drawing.Color
		Get
			If meintType = clsSystems.menuType.Learn Then Return gColors(clsColors.menuType.LearnBaseLight) Else Return gColors(clsColors.menuType.TutBaseLight)
		End Get
	End Property
	
    ''' <summary>
    ''' Normal and mark cards each have front, top and side colors, which Calc paints into
    ''' mbmpCardNormal and mbmpCardMark.
    ''' </summary>
    Friend ReadOnly Property [ColCardNormalFront]() As System.Drawing.Color
		Get
			If meintType = clsSystems.menuType.Learn Then Return gColors(clsColors.menuType.LearnCardNormalFront) Else Return gColors(clsColors.menuType.TutCardNormalFront)
		End Get
	End Property
	
    Friend ReadOnly Property [ColCardNormalTop]() As System.Drawing.Color
		Get
			If meintType = clsSystems.menuType.Learn Then Return gColors(clsColors.menuType.LearnCardNormalTop) Else Return gColors(clsColors.menuType.TutCardNormalTop)
		End Get
	End Property
	
    Friend ReadOnly Property [ColCardNormalSide]() As System.Drawing.Color
		Get
			If meintType = clsSystems.menuType.Learn Then Return gColors(clsColors.menuType.LearnCardNormalSide) Else Return gColors(clsColors.menuType.TutCardNormalSide)
		End Get
	End Property
	
    Friend ReadOnly Property [ColCardMarkFront]() As System.Drawing.Color
		Get
			If meintType = clsSystems.menuType.Learn Then Return gColors(clsColors.menuType.LearnCardMarkFront) Else Return gColors(clsColors.menuType.TutCardMarkFront)
		End Get
	End Property
	
    Friend ReadOnly Property [ColCardMarkTop]() As System.Drawing.Color
		Get
			If meintType = clsSystems.menuType.Learn Then Return gColors(clsColors.menuType.LearnCardMarkTop) Else Return gColors(clsColors.menuType.TutCardMarkTop)
		End Get
	End Property
	
    Friend ReadOnly Property [ColCardMarkSide]() As System.Drawing.Color
		Get
			If meintType = clsSystems.menuType.Learn Then Return gColors(clsColors.menuType.LearnCardMarkSide) Else Return gColors(clsColors.menuType.TutCardMarkSide)
		End Get
	End Property
	
    ''' <summary>
    ''' Text colors below and on the base each come with a separate selected variant.
    ''' </summary>
    Friend ReadOnly Property [ColTextBelowBase]() As System.Drawing.Color
		Get
            If meintType = clsSystems.menuType.Learn Then Return gColors(clsColors.menuType.LearnTextBelowBase) Else Return gColors(clsColors.menuType.TutTextBelowBase)
        End Get
    End Property

    Friend ReadOnly Property [ColTextBelowBaseSelected]() As System.Drawing.Color
        Get
            If meintType = clsSystems.menuType.Learn Then Return gColors(clsColors.menuType.LearnTextBelowBaseSelected) Else Return gColors(clsColors.menuType.TutTextBelowBaseSelected)
        End Get
    End Property

    Friend ReadOnly Property [ColTextOnBase]() As System.Drawing.Color
		Get
			If meintType = clsSystems.menuType.Learn Then Return gColors(clsColors.menuType.LearnTextOnBase) Else Return gColors(clsColors.menuType.TutTextOnBase)
		End Get
	End Property
	
    Friend ReadOnly Property [ColTextOnBaseSelected]() As System.Drawing.Color
        Get
            If meintType = clsSystems.menuType.Learn Then Return gColors(clsColors.menuType.LearnTextOnBaseSelected) Else Return gColors(clsColors.menuType.TutTextOnBaseSelected)
        End Get
    End Property

    ''' <summary>
    ''' Colors for the count texts, whose rows Calc lays out at the top.
    ''' </summary>
    Friend ReadOnly Property [ColTextVocCount]() As System.Drawing.Color
		Get
			If meintType = clsSystems.menuType.Learn Then Return gColors(clsColors.menuType.LearnTextVocCount) Else Return gColors(clsColors.menuType.TutTextVocCount)
		End Get
	End Property
	
    Friend ReadOnly Property [ColTextVocMarkCount]() As System.Drawing.Color
		Get
			If meintType = clsSystems.menuType.Learn Then Return gColors(clsColors.menuType.LearnTextVocMarkCount) Else Return gColors(clsColors.menuType.TutTextVocMarkCount)
		End Get
	End Property
	
    ''' <summary>
    ''' The wrong-arrow and arrow colors branch on the type like every other color.
    ''' </summary>
    Friend ReadOnly Property [ColWrongArrow]() As System.Drawing.Color
		Get
			If meintType = clsSystems.menuType.Learn Then Return gColors(clsColors.menuType.LearnWrongArrow) Else Return gColors(clsColors.menuType.TutWrongArrow)
		End Get
	End Property
	
    Friend ReadOnly Property [ColArrow]() As System.Drawing.Color
		Get
			If meintType = clsSystems.menuType.Learn Then Return gColors(clsColors.menuType.LearnArrow) Else Return gColors(clsColors.menuType.TutArrow)
		End Get
	End Property
	
#End Region
	
#Region " - Properties and Functions (Captions) "
	
    ''' <summary>
    ''' Supply and delay captions return the same text for every system type.
    ''' </summary>
    Friend ReadOnly Property [CaptionSupplyLong]() As String
        Get
            Return Ty("Vorrat§04532§")
		End Get
	End Property
	
    Friend ReadOnly Property [CaptionSupplyShort]() As String
        Get
            Return Ty("V{{orrat}}§04533§")
		End Get
	End Property
	
    ''' <summary>
    ''' Learned captions exist only for Learn and Tut; any other type calls UnexpectedCase and
    ''' returns an empty string.
    ''' </summary>
    Friend ReadOnly Property [CaptionLearnedLong]() As String
		Get
            Select Case meintType
                Case clsSystems.menuType.Learn : Return Ty("Trainiert§04534§")
                Case clsSystems.menuType.Tut : Return Ty("Gelernt§04536§")
                Case Else
                    UnexpectedCase("")
                    Return ""
            End Select
        End Get
	End Property
	
    ''' <summary>
    ''' The leading &amp; marks the first letter as the access key when the text is a control
    ''' caption.
    ''' </summary>
    Friend ReadOnly Property [CaptionLearnedLongWithMnemonic]() As String
		Get
            Select Case meintType
                Case clsSystems.menuType.Learn : Return Ty("&Trainiert§07504§")
                Case clsSystems.menuType.Tut : Return Ty("&Gelernt§07505§")
                Case Else
                    UnexpectedCase("")
                    Return ""
            End Select
        End Get
	End Property
	
    Friend ReadOnly Property [CaptionLearnedShort]() As String
		Get
            Select Case meintType
                Case clsSystems.menuType.Learn : Return Ty("T{{rainiert}}§04535§")
                Case clsSystems.menuType.Tut : Return Ty("G{{elernt}}§04537§")
                Case Else
                    UnexpectedCase("")
                    Return ""
            End Select
        End Get
	End Property
	
    ''' <summary>
    ''' Delay caption in long, mid and short forms, none branching on type.
    ''' </summary>
    Friend ReadOnly Property [CaptionDelayLong]() As String
        Get
            Return Ty("Wiederholungsintervall:§04538§")
		End Get
	End Property
	
    Friend ReadOnly Property [CaptionDelayMid]() As String
        Get
            Return Ty("Intervall:§04539§")
		End Get
	End Property
	
    Friend ReadOnly Property [CaptionDelayShort]() As String
        Get
            Return Ty("I{{ntervall}}:§04540§")
		End Get
	End Property
	
#End Region
	
    ''' <summary>
    ''' The second and third arguments are only forwarded to SetPrefs; the style is fully set once
    ''' construction returns.
    ''' </summary>
    Friend Sub New(ByVal veintType As clsSystems.menuType, ByVal vblnForTheo As Boolean, ByVal vblnUseSystemColors As Boolean)
        MyBase.New()
        meintType = veintType
        SetPrefs(veintType, vblnForTheo, vblnUseSystemColors)
    End Sub
End Class
