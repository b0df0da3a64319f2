' Holds the print layout options: title and footer switches, borders, column count, row distance,
' ChapDir settings and a table of 64 fonts. ReadFromArrays and WriteToArrays move values between
' these fields and the inherited arrays. GetFromFrm and SetToFrm move them between the fields and
' the options control. Text and files are handled by the base class, with SetPrefs supplying
' defaults before each read and again after a failed one. PaintDraft draws a scaled preview of a
' page from the current values.
Option Explicit On
Option Strict On

Friend Class clsPrintDocOpt
  Inherits clsOpt
  
  'PRIVATE CONSTS
  
  Friend Const msngCOL_GAP_WIDTH_cm As Single = 0.8
  
  'PUBLIC VARS
  
  Friend Shared mfntDRAFT As Font = NewSecureFont("Arial", 10)
  Friend mblnShowTitle As Boolean
  Friend mblnShowFooter As Boolean
  ''' <summary>
  ''' Indexes 1 to 64 are used; slot 0 stays empty.
  ''' </summary>
  Friend mfntTable(64) As Font
  Friend mblnFrame As Boolean
  Friend mblnChapDirResultsInColor As Boolean
  Friend mblnChapDirGroupByTutor As Boolean
  Friend mblnChapDirGroupByChapters As Boolean
  Friend mintChapDirOpen As Int32
  Friend msngBrdLeft_cm As Single 'in cm
  Friend msngBrdRight_cm As Single 'in cm
  Friend msngBrdTop_cm As Single 'in cm
  Friend msngBrdBottom_cm As Single 'in cm
  Friend mblnLandscape As Boolean
  Friend msngRowDist_cm As Single 'in cm
  Friend mintColumns As Int32
  Friend mblnLineBetweenColumns As Boolean
  Friend mstrFileDescription As String
  ''' <summary>
  ''' Set by SetPrefs, by GetFromFrm and by a successful Load.
  ''' </summary>
  Friend mblnInitialized As Boolean
  
  Friend Sub New()
    
    MyBase.New(1, 8, 0, 0, 2, 0, 0, 5, 0, 0, 0, 0, 1, 64)
    
  End Sub
  
  ''' <summary>
  ''' Each field has a fixed slot: booleans 1–8, integers 1–2, singles 1–5, string 1 and fonts 1–64.
  ''' WriteToArrays must use the same slots, or saved values land in the wrong fields.
  ''' </summary>
  Protected Overrides Sub ReadFromArrays(ByVal veintVersion As genuVersion)
    
    mblnShowTitle = mbln(1)
    mblnShowFooter = mbln(2)
    mblnFrame = mbln(3)
    mblnChapDirResultsInColor = mbln(4)
    mblnChapDirGroupByTutor = mbln(5)
    mblnChapDirGroupByChapters = mbln(6)
    mblnLandscape = mbln(7)
    mblnLineBetweenColumns = mbln(8)
    
    mintChapDirOpen = mint(1)
    mintColumns = mint(2)
    
    msngBrdLeft_cm = msng(1)
    msngBrdRight_cm = msng(2)
    msngBrdTop_cm = msng(3)
    msngBrdBottom_cm = msng(4)
    msngRowDist_cm = msng(5)
    
    mstrFileDescription = mstr(1)
    
    For intIndex As Int32 = 1 To 64
      mfntTable(intIndex) = mfnt(intIndex)
    Next
  
  End Sub
  
  ''' <summary>
  ''' Same slot layout as ReadFromArrays, copied in the other direction.
  ''' </summary>
  Protected Overrides Sub WriteToArrays()
    
    mbln(1) = mblnShowTitle
    mbln(2) = mblnShowFooter
    mbln(3) = mblnFrame
    mbln(4) = mblnChapDirResultsInColor
    mbln(5) = mblnChapDirGroupByTutor
    mbln(6) = mblnChapDirGroupByChapters
    mbln(7) = mblnLandscape
    mbln(8) = mblnLineBetweenColumns
    
    mint(1) = mintChapDirOpen
    mint(2) = mintColumns
    
    msng(1) = msngBrdLeft_cm
    msng(2) = msngBrdRight_cm
    msng(3) = msngBrdTop_cm
    msng(4) = msngBrdBottom_cm
    msng(5) = msngRowDist_cm
    
    mstr(1) = mstrFileDescription
    
    For intIndex As Int32 = 1 To 64
      mfnt(intIndex) = mfntTable(intIndex)
    Next
  
  End Sub
  
  Friend Shadows Function ToStringV() As String
    
    Return MyBase.ToStringV()
    
  End Function
  
  Friend Overloads Function FromStringV(ByVal veintVersion As genuVersion, ByVal vstrGS As String) As Int32
    
    Select Case veintVersion
      ' These versions are not read: an unexpected case is reported and 0 is returned with the
      ' options untouched.
      Case genuVersion.V1, genuVersion.V2, genuVersion.V3
        UnexpectedCase("")
        Return 0
      
      Case Else
        ' Options are reset to the defaults before the base class parses the string. On a negative
        ' result the defaults are loaded again and -1 is returned.
        Me.Clear()
        Me.SetPrefs()
        If MyBase.FromStringV(veintVersion, vstrGS, False) >= 0 Then
          Return 0
        Else
          SetPrefs()
          Return -1
        End If
      
    End Select
    
  End Function
  
  Friend Sub GetFromFrm(ByVal frm As uctPrintDoc)
    
    mblnShowTitle = BlnOfChk(frm.chkFontTitle)
    mblnShowFooter = BlnOfChk(frm.chkFontFooter)
    mblnFrame = BlnOfChk(frm.chkFrame)
    mblnChapDirResultsInColor = BlnOfChk(frm.chkChapDirResultsInColor)
    mblnChapDirGroupByTutor = BlnOfChk(frm.chkChapDirGroupByTutor)
    mblnChapDirGroupByChapters = BlnOfChk(frm.chkChapDirGroupByChapters)
    
    mblnLandscape = BlnOfOpt(frm.optLandscape)
    mblnLineBetweenColumns = BlnOfChk(frm.chkLine)
    
    ' Stores the combo's selected index, which is -1 when nothing is chosen.
    mintChapDirOpen = frm.cboChapDirOpen.SelectedIndex
    mintColumns = frm.mTxtCols.ToInt()
    
    msngBrdLeft_cm = frm.mTxtBrdLeft.ToSng()
    msngBrdRight_cm = frm.mTxtBrdRight.ToSng()
    msngBrdTop_cm = frm.mTxtBrdTop.ToSng()
    msngBrdBottom_cm = frm.mTxtBrdBottom.ToSng()
    
    msngRowDist_cm = frm.mTxtRowDist.ToSng()
    
    ' Taken from the global output frame's file list, not from the control.
    mstrFileDescription = gfrmOutputFrame.mFileList.Description
    
    For intIndex As Int32 = 1 To 64
      mfntTable(intIndex) = frm.mFont(intIndex).mfntFont
    Next
    
    mblnInitialized = True
  
  End Sub
  
  Friend Sub SetToFrm(ByVal frm As uctPrintDoc)
    
    Dim blnChanging As Boolean
    
    ' The form's mblnChanging flag is raised while the controls are set, and its earlier value is
    ' restored afterwards rather than cleared, so a call made while the flag is already set leaves
    ' it set.
    blnChanging = frm.mblnChanging
    frm.mblnChanging = True
    
    SetChk(frm.chkFontTitle, mblnShowTitle)
    SetChk(frm.chkFontFooter, mblnShowFooter)
    SetChk(frm.chkFrame, mblnFrame)
    SetChk(frm.chkChapDirResultsInColor, mblnChapDirResultsInColor)
    SetChk(frm.chkChapDirGroupByTutor, mblnChapDirGroupByTutor)
    SetChk(frm.chkChapDirGroupByChapters, mblnChapDirGroupByChapters)
    
    ' Only the option button that matches the stored orientation is set.
    If mblnLandscape Then
      SetOpt(frm.optLandscape, True)
    
    Else
      SetOpt(frm.optPortrait, True)
    
    End If
    SetChk(frm.chkLine, mblnLineBetweenColumns)
    
    SetCbo(frm.cboChapDirOpen, mintChapDirOpen)
    frm.mTxtCols.FromInt(mintColumns, True)
    
    frm.mTxtBrdLeft.FromSng(msngBrdLeft_cm, True)
    frm.mTxtBrdRight.FromSng(msngBrdRight_cm, True)
    frm.mTxtBrdTop.FromSng(msngBrdTop_cm, True)
    frm.mTxtBrdBottom.FromSng(msngBrdBottom_cm, True)
    
    frm.mTxtRowDist.FromSng(msngRowDist_cm, True)
    
    For intIndex As Int32 = 1 To 64
      frm.mFont(intIndex).mfntFont = mfntTable(intIndex)
    Next
    
    frm.mblnChanging = blnChanging
  
  End Sub
  
  Friend Sub SetPrefs()
    
    mblnShowTitle = True
    mblnShowFooter = True
    mblnFrame = False
    mblnChapDirResultsInColor = True
    mblnChapDirGroupByTutor = True
    mblnChapDirGroupByChapters = True
    
    mblnLandscape = False
    mblnLineBetweenColumns = False
    ' Default index into cboChapDirOpen.
    mintChapDirOpen = 2
    mintColumns = 1
    
    msngBrdLeft_cm = 2.5
    msngBrdRight_cm = 2.5
    msngBrdTop_cm = 2.5
    msngBrdBottom_cm = 2.0
    
    msngRowDist_cm = 0
    
    ' Fonts 7–64 stay Nothing; PaintDraft falls back to mfntDRAFT when font 6 is Nothing.
    For intIndex As Int32 = 1 To 64
      mfntTable(intIndex) = Nothing
    Next
    
    mfntTable(1) = NewSecureFont("Arial", 14, FontStyle.Bold)
    mfntTable(2) = NewSecureFont("Arial", 10, FontStyle.Italic)
    mfntTable(3) = NewSecureFont("Arial", 10, FontStyle.Bold)
    mfntTable(4) = NewSecureFont("Arial", 10, FontStyle.Regular)
    mfntTable(5) = NewSecureFont("Arial", 10, FontStyle.Regular)
    mfntTable(6) = NewSecureFont("Arial", 10, FontStyle.Regular)
    
    mstrFileDescription = ""
    
    mblnInitialized = True
  
  End Sub
  
  ''' <summary>
  ''' On a failed save the options are kept and -1 is returned.
  ''' </summary>
  Friend Shadows Function Save(ByVal vstrPathFile As String) As Int32
    
    If MyBase.Save(vstrPathFile) = 0 Then
      Return 0
    Else
      Return -1
    End If
  
  End Function
  
  Friend Overloads Function Load(ByVal veintVersion As genuVersion, ByVal vstrPathFile As String) As Int32
    
    Dim lngResult As Int32
    
    Select Case veintVersion
      ' As in FromStringV, these versions are reported and answered with 0, and no file is read.
      Case genuVersion.V1, genuVersion.V2, genuVersion.V3
        UnexpectedCase("")
        Return 0
      
      Case Else
        Me.Clear()
        Me.SetPrefs()
        ' On success mblnInitialized is set and 0 is returned. On a negative result the defaults
        ' are loaded again and -1 is returned.
        lngResult = MyBase.Load(veintVersion, vstrPathFile, False)
        If lngResult >= 0 Then
          mblnInitialized = True
          Return 0
        
        Else
          Me.SetPrefs()
          Return -1
        
        End If
      
    End Select
    
  End Function
  
  ''' <summary>
  ''' Guards PaintDraft against re-entry: a paint that starts while one is running returns at once.
  ''' </summary>
  Private mblnPainting As Boolean
  
  ''' <summary>
  ''' Draws a miniature page whose scale is client size per page cm. The whole area is filled in the
  ''' border colour, then each column gets a paper rectangle and rows of placeholder text bars, with
  ''' optional dividing lines between columns.
  ''' </summary>
  Friend Sub PaintDraft(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs, _
      ByVal vintClientWidth As Int32, ByVal vintClientHeight As Int32, _
      ByVal vsngPageWidth_cm As Single, ByVal vsngPageHeight_cm As Single)
    
    If mblnPainting Then Return
    mblnPainting = True
    
    Try
    
    Dim brdLine As SolidBrush = Nothing
    Dim brdPaper As SolidBrush = Nothing
    Dim brdText As SolidBrush = Nothing
    Dim penLines As Pen = Nothing
    
    Try
    
    brdLine = New SolidBrush(gColors(clsColors.menuType.PrintListDraftBorder))
    brdPaper = New SolidBrush(gColors(clsColors.menuType.PrintListDraftPaper))
    brdText = New SolidBrush(gColors(clsColors.menuType.PrintListDraftText))
    penLines = New Pen(gColors(clsColors.menuType.PrintListDraftLines))
    
    Dim fntText As Font
    Dim intClientWidth As Int32
    Dim intClientHeight As Int32
    Dim intIndexX As Int32
    Dim intTextXMin As Int32
    Dim intTextXMax1 As Int32
    Dim intTextYMin As Int32
    Dim intTextYMax1 As Int32
    Dim sngLineHeight As Single
    Dim intColXMin As Int32
    Dim intColXMax1 As Int32
    Dim intLineXMax As Int32
    Dim intLineY As Int32
    Dim intTextColsX As Int32
    Dim intColX(2) As Int32
    Dim intColWidth(2) As Int32
    Dim intInsetX As Int32
    Dim intVDist As Int32
    Dim intTextYMax As Int32
    
    Dim sngTotalColumnGapMin As Single
    Dim sngTotalColumnGapMax As Single
    Dim sngTextYTotal As Single
    
    intClientWidth = vintClientWidth
    intClientHeight = vintClientHeight
    
      With e.Graphics
      .FillRectangle(brdLine, Pix(0), Pix(0), intClientWidth - Pix(1), intClientHeight - Pix(1))
      End With
    
    ' Borders in cm are scaled by client size over page size. With 210 px for 21 cm, a 2.5 cm left
    ' border gives 25 − 1 = 24 px and the right text edge 210 − 25 − 1 = 184.
    intTextXMin = CInt(intClientWidth * (msngBrdLeft_cm / vsngPageWidth_cm)) - Pix(1)
    intTextXMax1 = intClientWidth - CInt(intClientWidth * (msngBrdRight_cm / vsngPageWidth_cm)) - Pix(1)
    intTextYMin = CInt(intClientHeight * (msngBrdTop_cm / vsngPageHeight_cm)) - Pix(1)
    intTextYMax1 = intClientHeight - CInt(intClientHeight * (msngBrdBottom_cm / vsngPageHeight_cm)) - Pix(1)
    ' sngTotalColumnGapMin holds the column count, sngTotalColumnGapMax the gap width in pixels
    ' (at least 2), and sngTextYTotal each column's width. With the numbers above, 2 columns and
    ' an 8 px gap give (160 − 8) / 2 = 76.
    sngTotalColumnGapMin = mintColumns
    sngTotalColumnGapMax = MaxSng(CSng(intClientWidth * (msngCOL_GAP_WIDTH_cm / vsngPageWidth_cm)), 2)
    sngTextYTotal = (intTextXMax1 - intTextXMin - (sngTotalColumnGapMin - 1) * sngTotalColumnGapMax) / sngTotalColumnGapMin
    
    ' A 0.3 cm inset between the two bar columns, at least 1 px; in the example it is 3 − 1 = 2
    ' px.
    intInsetX = MaxInt(CInt(intClientWidth * (0.3F / vsngPageWidth_cm) - 1.0F), 1)
    
    intTextColsX = 2
    
    ' Each column shows two bars splitting it about 70/30. A 76 px column gives starts at 0 and
    ' 53, and widths of 53 − 2 = 51 and 78 − 53 − 2 = 23.
    intColX(0) = 0
    intColX(1) = CInt(0.7 * sngTextYTotal)
    intColX(2) = CInt(sngTextYTotal) + intInsetX
    
    For Index As Int32 = 0 To intTextColsX - 1
      intColWidth(Index) = MaxInt(intColX(Index + 1) - intColX(Index) - intInsetX, 0)
    Next
    
    fntText = Me.mfntTable(6)
    ' Without font 6, the fixed draft font sets the line height.
    If fntText Is Nothing Then fntText = mfntDRAFT
    
    sngLineHeight = CSng(fntText.Height / CinOfCm(vsngPageHeight_cm) * intClientHeight)
    ' The row step is the set row distance plus 30% of a line, at least 1 px; each bar is 70% of a
    ' line high.
    intVDist = MaxInt(CInt(msngRowDist_cm / vsngPageHeight_cm * intClientHeight + sngLineHeight * 0.3), 1)
    intTextYMax = MaxInt(CInt(sngLineHeight * 0.7), 1)
    
    For intIndexX = 1 To mintColumns
      
      ' Columns sit one column width plus one gap apart, starting at the left text edge.
      intColXMin = intTextXMin + CInt((intIndexX - 1) * (sngTotalColumnGapMax + sngTextYTotal))
      intColXMax1 = intColXMin + CInt(sngTextYTotal)
      
      e.Graphics.FillRectangle(brdPaper, intColXMin, intTextYMin, intColXMax1 - intColXMin + 1, intTextYMax1 - intTextYMin + 1)
      
      ' The divider goes in the middle of the gap left of every column but the first, and only
      ' with more than one column and the option set.
      If sngTotalColumnGapMin > 1 And mblnLineBetweenColumns And intIndexX > 1 Then
        intLineXMax = intColXMin - CInt(sngTotalColumnGapMax / 2)
        e.Graphics.DrawLine(penLines, intLineXMax, intTextYMin, intLineXMax, intTextYMax1)
      End If
      
      intLineY = intTextYMin
      ' The Do loop draws at least one row of bars even when the text area has no height; further
      ' rows follow while their top is not below the bottom edge.
      Do
        For Index As Int32 = 0 To intTextColsX - 1
          With brdText
            e.Graphics.FillRectangle(brdText, intColXMin + intColX(Index), intLineY, intColWidth(Index), intTextYMax)
          End With
        Next
        intLineY += intTextYMax + intVDist
      Loop While intLineY <= intTextYMax1
      
    Next
    
    Catch exc As Exception
    Finally
    ' Any exception ends the drawing without propagating, and the brushes and pen created so far
    ' are disposed either way.
    If brdLine IsNot Nothing Then brdLine.Dispose()
    If brdPaper IsNot Nothing Then brdPaper.Dispose()
    If brdText IsNot Nothing Then brdText.Dispose()
    If penLines IsNot Nothing Then penLines.Dispose()
    End Try
    
    Finally
    ' Cleared in the outer Finally, so a failed paint does not block later ones.
    mblnPainting = False
    
    End Try
  
  End Sub
  
End Class
