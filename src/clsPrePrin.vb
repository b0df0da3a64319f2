''' <summary>
''' One composed piece of a clsVP entry before layout: its text with the red marks, its style and
''' up to three + styles, its paragraph, column and table, where it comes from (line, gap, add or
''' media element), and the sizes the layout measures for it (-1 while not measured).
''' </summary>
Friend Class clsPrePrin
    Friend mstrText As String
    Friend mstrRed As String ' One red mark per character of mstrText
    Friend mintISty As Integer
    Friend meintUseStyAdd(2) As clsVP.menuStyAdd
    Friend mintPar As Integer
    Friend mintCol As Integer
    Friend mintTable As Integer
    Friend meintCont As clsVP.menuCont
    Friend meintField As clsVP.menuField
    Friend mVLin As clsVLin
    Friend mVGap As clsVGap
    Friend mVAddElem As clsVAddElem
    Friend mVMedElem As clsVMedElem
    Friend meintMedTypeView As modMain.genuMTView
    Friend mintFillIn As Integer
    Friend mblnVisible As Boolean

    Friend mintLayoutWidth_px As Integer
    Friend mintLayoutTrueWidth_px As Integer ' Width of a fill-in's text before it is padded to the gap
    Friend mintLayoutHeight_px As Integer
    Friend mintLayoutAscent_px As Integer
    Friend mintLayoutDescent_px As Integer
    Friend mintLayoutSpaceWidth_px As Integer
    Friend mintLayoutTextLen As Integer ' Running text length up to this piece

    ''' <summary>
    ''' A piece that only leaves empty space is laid out like a visible one but not painted.
    ''' </summary>
    Friend Sub New(ByVal vstrText As String, ByVal vstrRed As String, ByVal vintISty As Integer, _
                   ByVal veintStyAdd0 As clsVP.menuStyAdd, ByVal veintStyAdd1 As clsVP.menuStyAdd, ByVal veintStyAdd2 As clsVP.menuStyAdd, _
                   ByVal vintPar As Integer, ByVal vintCol As Integer, _
                   ByVal veintCont As clsVP.menuCont, ByVal veintField As clsVP.menuField, _
                   ByVal vVLin As clsVLin, ByVal vVGap As clsVGap, ByVal vVAddElem As clsVAddElem, ByVal vVMedElem As clsVMedElem, _
                   ByVal veintMedTypeView As modMain.genuMTView, ByVal vintFillIn As Integer, _
                   ByVal vblnVisible As Boolean, ByVal vblnLeaveEmptySpace As Boolean)
        mstrText = vstrText
        mstrRed = vstrRed
        mintISty = vintISty
        meintUseStyAdd(0) = veintStyAdd0
        meintUseStyAdd(1) = veintStyAdd1
        meintUseStyAdd(2) = veintStyAdd2
        mintPar = vintPar
        mintCol = vintCol
        mintTable = 0
        meintCont = veintCont
        meintField = veintField
        mVLin = vVLin
        mVGap = vVGap
        mVAddElem = vVAddElem
        mVMedElem = vVMedElem
        meintMedTypeView = veintMedTypeView
        mintFillIn = vintFillIn
        mblnVisible = vblnVisible And Not vblnLeaveEmptySpace
        ClearLayout(True)
    End Sub

    ''' <summary>
    ''' Marks the piece as not measured. The running text length is kept unless vblnAll is set,
    ''' because it is computed once before the layout passes.
    ''' </summary>
    Friend Sub ClearLayout(ByVal vblnAll As Boolean)
        mintLayoutWidth_px = -1
        mintLayoutTrueWidth_px = -1
        mintLayoutHeight_px = -1
        mintLayoutAscent_px = -1
        mintLayoutDescent_px = -1
        mintLayoutSpaceWidth_px = -1
        If vblnAll Then mintLayoutTextLen = 0
    End Sub

    Friend Function EqualsInParColTable(ByVal vPrePrin As clsPrePrin) As Boolean
        Return mintPar = vPrePrin.mintPar And mintCol = vPrePrin.mintCol And mintTable = vPrePrin.mintTable
    End Function

    Friend ReadOnly Property IsSymbol() As Boolean
        Get
            Select Case meintCont
                Case clsVP.menuCont.SymbolMed, clsVP.menuCont.SymbolInf, clsVP.menuCont.SymbolPhr
                    Return True
            End Select
            Return False
        End Get
    End Property

    Friend Function IsPic(ByVal vLayoutPicStyle As clsPicStyle) As Boolean
        Return vLayoutPicStyle.mblnPicEmbedded And meintCont = clsVP.menuCont.SymbolMed And meintMedTypeView = modMain.genuMTView.Pic
    End Function

    ''' <summary>
    ''' The media of the line, gap or add element the piece belongs to, chosen by meintField.
    ''' </summary>
    Friend ReadOnly Property VMeds() As clsVMeds
        Get
            Select Case meintField
                Case clsVP.menuField.Main
                    If mVLin IsNot Nothing Then Return mVLin.mVMeds
                Case clsVP.menuField.Gap
                    If mVGap IsNot Nothing Then Return mVGap.mVMeds
                Case clsVP.menuField.Add
                    If mVAddElem IsNot Nothing Then Return mVAddElem.mVMeds
            End Select
            Return Nothing
        End Get
    End Property

    ''' <summary>
    ''' The text (file or key) of the first audio element of VMeds, or "" when there is none.
    ''' </summary>
    Friend ReadOnly Property VMedsAudElemText() As String
        Get
            Dim lVMeds As clsVMeds = VMeds
            If lVMeds Is Nothing Then Return ""
            If lVMeds.mType(genuMT.Aud) Is Nothing OrElse Not lVMeds.mType(genuMT.Aud).HasElem Then Return ""
            Return lVMeds.mType(genuMT.Aud).mElem(0).mstrText
        End Get
    End Property
End Class
