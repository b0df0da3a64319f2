' Holds how entry pictures are shown in one kind of display, starting from the defaults of
' SetPrefs. WriteToArrays and ReadFromArrays map the fields to the base class's arrays, and
' ToStringV and FromStringV go through the base class. SetToFrm and GetFromFrm move the values to
' and from frmPicStyle, and Summary turns them into one line. A new setting needs the same
' handling in SetPrefs, CopyFrom, both array methods and both form methods.
Option Strict On
Option Explicit On

''' <summary>
''' How pictures of entries are shown in one kind of display (editor, training, printing, ...):
''' embedded or not, zoom, size limits, fitting to the display field, background and border.
''' Edited in frmPicStyle, kept for all kinds in clsPicStyles, read by clsVP and clsVPImage.
''' </summary>
Friend Class clsPicStyle
    Inherits clsOpt

    ''' <summary>
    ''' The values 1 to 8 index the picture style rows of frmStyle (cmdChangePicStyle(1..8)) and
    ''' the strings of clsPicStyles.
    ''' </summary>
    Friend Enum menuType
        Unknown = 0
        Edit = 1
        Training = 2
        Connect = 3
        MemoCross = 4
        PrintCard = 5
        PrintList = 6
        PrintCross = 7
        SmartMobile = 8
    End Enum

    ''' <summary>
    ''' The constructor sets this and nothing else does. CopyFrom does not copy it, and neither
    ''' array method maps it, so a copied or read style keeps its own kind.
    ''' </summary>
    Friend meintType As menuType

    Friend mblnPicEmbedded As Boolean
    ''' <summary>
    ''' Zoom against the original size; 1 is 100 %.
    ''' </summary>
    Friend msngPicZoom As Single
    Friend mblnPicSizeMin As Boolean
    Friend mintPicWidthMin_px As Integer
    Friend mintPicHeightMin_px As Integer
    Friend mblnPicSizeMax As Boolean
    Friend mintPicWidthMax_px As Integer
    Friend mintPicHeightMax_px As Integer
    Friend mblnPicAdaptToCanvasWidth As Boolean
    Friend mblnPicAdaptToCanvasHeight As Boolean
    Friend mblnPicAvoidVsb As Boolean
    Friend mblnPicOwnLine As Boolean
    Friend mblnPicBackColor As Boolean
    Friend meintPicBackColorSource As clsColors.menuSource
    Friend mcolPicBackColor As Color
    Friend mblnPicBorder As Boolean
    Friend mintPicBorder_px As Integer
    Friend meintPicBorderColorSource As clsColors.menuSource
    Friend mcolPicBorderColor As Color

    Friend Sub New(ByVal veintType As menuType)
        ' SetPrefs runs after the base constructor, so every new style starts from the defaults,
        ' whatever its kind.
        MyBase.New(2, 9, 0, 0, 7, 2, 0, 1, 0, 0, 0, 0, 0)
        meintType = veintType
        SetPrefs()
    End Sub

    Friend Sub SetPrefs()
        mblnPicEmbedded = True
        msngPicZoom = 1
        mblnPicSizeMin = False
        mintPicWidthMin_px = 10
        mintPicHeightMin_px = 10
        mblnPicSizeMax = True
        ' These limits only take effect while mblnPicSizeMax is set, which is the default. Summary
        ' then shows "≤ 640 x 480".
        mintPicWidthMax_px = 640
        mintPicHeightMax_px = 480
        mblnPicAdaptToCanvasWidth = True
        mblnPicAdaptToCanvasHeight = True
        mblnPicAvoidVsb = True
        mblnPicOwnLine = False
        mblnPicBackColor = False
        meintPicBackColorSource = clsColors.menuSource.ClsColors
        mcolPicBackColor = Color.White
        mblnPicBorder = False
        mintPicBorder_px = 1
        meintPicBorderColorSource = clsColors.menuSource.ClsColors
        mcolPicBorderColor = Color.Black
    End Sub

    ''' <summary>
    ''' Copies every setting except meintType.
    ''' </summary>
    Friend Sub CopyFrom(ByVal vSource As clsPicStyle)
        mblnPicEmbedded = vSource.mblnPicEmbedded
        msngPicZoom = vSource.msngPicZoom
        mblnPicSizeMin = vSource.mblnPicSizeMin
        mintPicWidthMin_px = vSource.mintPicWidthMin_px
        mintPicHeightMin_px = vSource.mintPicHeightMin_px
        mblnPicSizeMax = vSource.mblnPicSizeMax
        mintPicWidthMax_px = vSource.mintPicWidthMax_px
        mintPicHeightMax_px = vSource.mintPicHeightMax_px
        mblnPicAdaptToCanvasWidth = vSource.mblnPicAdaptToCanvasWidth
        mblnPicAdaptToCanvasHeight = vSource.mblnPicAdaptToCanvasHeight
        mblnPicAvoidVsb = vSource.mblnPicAvoidVsb
        mblnPicOwnLine = vSource.mblnPicOwnLine
        mblnPicBackColor = vSource.mblnPicBackColor
        meintPicBackColorSource = vSource.meintPicBackColorSource
        mcolPicBackColor = vSource.mcolPicBackColor
        mblnPicBorder = vSource.mblnPicBorder
        mintPicBorder_px = vSource.mintPicBorder_px
        meintPicBorderColorSource = vSource.meintPicBorderColorSource
        mcolPicBorderColor = vSource.mcolPicBorderColor
    End Sub

    ''' <summary>
    ''' Equality is judged on the two texts that ToStringV gives, not field by field.
    ''' </summary>
    Friend Function IsEqualTo(ByVal vSource As clsPicStyle) As Boolean
        Return ToStringV() = vSource.ToStringV()
    End Function

    ''' <summary>
    ''' The slot numbers are fixed: mbln 1 to 9, mint 1 to 7, mcol 1 to 2 and msng 1. ReadFromArrays
    ''' must use the same numbers. If one side changes alone, stored styles are read into the wrong
    ''' fields.
    ''' </summary>
    Protected Overrides Sub WriteToArrays()
        mbln(1) = mblnPicEmbedded
        mbln(2) = mblnPicSizeMin
        mbln(3) = mblnPicSizeMax
        mbln(4) = mblnPicAdaptToCanvasWidth
        mbln(5) = mblnPicAdaptToCanvasHeight
        mbln(6) = mblnPicAvoidVsb
        mbln(7) = mblnPicOwnLine
        mbln(8) = mblnPicBackColor
        mbln(9) = mblnPicBorder
        mint(1) = mintPicWidthMin_px
        mint(2) = mintPicHeightMin_px
        mint(3) = mintPicWidthMax_px
        mint(4) = mintPicHeightMax_px
        mint(5) = mintPicBorder_px
        ' The colour sources are kept as the integer values of the enum and are turned back with
        ' CType when read.
        mint(6) = meintPicBackColorSource
        mint(7) = meintPicBorderColorSource
        mcol(1) = mcolPicBackColor
        mcol(2) = mcolPicBorderColor
        msng(1) = msngPicZoom
    End Sub

    Protected Overrides Sub ReadFromArrays(ByVal veintVersion As genuVersion)
        mblnPicEmbedded = mbln(1)
        mblnPicSizeMin = mbln(2)
        mblnPicSizeMax = mbln(3)
        mblnPicAdaptToCanvasWidth = mbln(4)
        mblnPicAdaptToCanvasHeight = mbln(5)
        mblnPicAvoidVsb = mbln(6)
        mblnPicOwnLine = mbln(7)
        mblnPicBackColor = mbln(8)
        mblnPicBorder = mbln(9)
        mintPicWidthMin_px = mint(1)
        mintPicHeightMin_px = mint(2)
        mintPicWidthMax_px = mint(3)
        mintPicHeightMax_px = mint(4)
        mintPicBorder_px = mint(5)
        ' CType does not check that the stored integer is a member of clsColors.menuSource, so any
        ' stored number is taken as it is.
        meintPicBackColorSource = CType(mint(6), clsColors.menuSource)
        meintPicBorderColorSource = CType(mint(7), clsColors.menuSource)
        mcolPicBackColor = mcol(1)
        mcolPicBorderColor = mcol(2)
        msngPicZoom = msng(1)
    End Sub

    Friend Overloads Function ToStringV() As String
        Return MyBase.ToStringV()
    End Function

    ''' <summary>
    ''' An empty or unreadable text gives the defaults.
    ''' </summary>
    Friend Overloads Sub FromStringV(ByVal veintVersion As genuVersion, ByVal vstrText As String)
        ' The defaults are set first, so an empty text leaves the style on them.
        SetPrefs()
        If String.IsNullOrEmpty(vstrText) Then Exit Sub
        ' On a negative result from the base class, the defaults are set again. The style then
        ' ends on the defaults rather than on whatever the failed read left behind.
        If MyBase.FromStringV(veintVersion, vstrText, False) < 0 Then SetPrefs()
    End Sub

    ''' <summary>
    ''' The colour sources map to the combo boxes of frmPicStyle: index 0 the scheme colour
    ''' (menuSource.ClsColors), index 1 an own colour (menuSource.IndividualSetting).
    ''' </summary>
    Friend Sub SetToFrm(ByVal frm As frmPicStyle)
        SetChk(frm.chkPicEmbedded, mblnPicEmbedded)
        ' The form shows the zoom in percent. A zoom of 1.5 appears as 150, and GetFromFrm divides
        ' by 100 again to get 1.5.
        frm.mTxtPicZoom.FromSng(msngPicZoom * 100)
        SetChk(frm.chkPicSizeMin, mblnPicSizeMin)
        frm.mTxtPicWidthMin.FromInt(mintPicWidthMin_px)
        frm.mTxtPicHeightMin.FromInt(mintPicHeightMin_px)
        SetChk(frm.chkPicSizeMax, mblnPicSizeMax)
        frm.mTxtPicWidthMax.FromInt(mintPicWidthMax_px)
        frm.mTxtPicHeightMax.FromInt(mintPicHeightMax_px)
        SetChk(frm.chkPicAdaptToCanvasWidth, mblnPicAdaptToCanvasWidth)
        SetChk(frm.chkPicAdaptToCanvasHeight, mblnPicAdaptToCanvasHeight)
        SetChk(frm.chkPicAvoidVsb, mblnPicAvoidVsb)
        SetChk(frm.chkPicOwnLine, mblnPicOwnLine)
        SetChk(frm.chkPicBackColor, mblnPicBackColor)
        ' Any source other than IndividualSetting is shown as index 0. The colour label is filled
        ' in either case, so an own colour is kept while the scheme colour is chosen.
        SetCbo(frm.cboPicBackColorSource, If(meintPicBackColorSource = clsColors.menuSource.IndividualSetting, 1, 0))
        frm.lblPicBackColor.BackColor = mcolPicBackColor
        SetChk(frm.chkPicBorder, mblnPicBorder)
        frm.mTxtPicBorderWidth.FromInt(mintPicBorder_px)
        SetCbo(frm.cboPicBorderColorSource, If(meintPicBorderColorSource = clsColors.menuSource.IndividualSetting, 1, 0))
        frm.lblPicBorderColor.BackColor = mcolPicBorderColor
    End Sub

    Friend Sub GetFromFrm(ByVal frm As frmPicStyle)
        mblnPicEmbedded = BlnOfChk(frm.chkPicEmbedded)
        ' A zoom field of 0 gives a zoom of 0. No range is enforced here.
        msngPicZoom = frm.mTxtPicZoom.ToSng / 100
        mblnPicSizeMin = BlnOfChk(frm.chkPicSizeMin)
        mintPicWidthMin_px = frm.mTxtPicWidthMin.ToInt
        mintPicHeightMin_px = frm.mTxtPicHeightMin.ToInt
        mblnPicSizeMax = BlnOfChk(frm.chkPicSizeMax)
        mintPicWidthMax_px = frm.mTxtPicWidthMax.ToInt
        mintPicHeightMax_px = frm.mTxtPicHeightMax.ToInt
        mblnPicAdaptToCanvasWidth = BlnOfChk(frm.chkPicAdaptToCanvasWidth)
        mblnPicAdaptToCanvasHeight = BlnOfChk(frm.chkPicAdaptToCanvasHeight)
        mblnPicAvoidVsb = BlnOfChk(frm.chkPicAvoidVsb)
        mblnPicOwnLine = BlnOfChk(frm.chkPicOwnLine)
        mblnPicBackColor = BlnOfChk(frm.chkPicBackColor)
        ' Any index other than 1 gives ClsColors, including -1 when nothing is selected.
        meintPicBackColorSource = If(frm.cboPicBackColorSource.SelectedIndex = 1, clsColors.menuSource.IndividualSetting, clsColors.menuSource.ClsColors)
        mcolPicBackColor = frm.lblPicBackColor.BackColor
        mblnPicBorder = BlnOfChk(frm.chkPicBorder)
        mintPicBorder_px = frm.mTxtPicBorderWidth.ToInt
        meintPicBorderColorSource = If(frm.cboPicBorderColorSource.SelectedIndex = 1, clsColors.menuSource.IndividualSetting, clsColors.menuSource.ClsColors)
        mcolPicBorderColor = frm.lblPicBorderColor.BackColor
    End Sub

    ''' <summary>
    ''' One line for frmStyle: "—" when pictures are not embedded, else the zoom and the limits.
    ''' </summary>
    Friend Function Summary() As String
        If Not mblnPicEmbedded Then Return "—"
        ' CInt rounds the percentage. With the defaults this gives "100 %, ≤ 640 x 480". With zoom
        ' 0.5 and only the minimum set to 10 x 10, it gives "50 %, ≥ 10 x 10".
        Dim strSummary As String = CStr(CInt(msngPicZoom * 100)) & " %"
        If mblnPicSizeMin Then strSummary &= ", ≥ " & CStr(mintPicWidthMin_px) & " x " & CStr(mintPicHeightMin_px)
        If mblnPicSizeMax Then strSummary &= ", ≤ " & CStr(mintPicWidthMax_px) & " x " & CStr(mintPicHeightMax_px)
        ' Only the border width is shown, so the default border of 1 px adds ", □ 1". The colours
        ' do not appear in the summary.
        If mblnPicBorder Then strSummary &= ", □ " & CStr(mintPicBorder_px)
        Return strSummary
    End Function

End Class
