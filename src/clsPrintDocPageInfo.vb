' Converts between centimetres and printer pixels at the DPI of the print Graphics, and records
' the paper size, printable area and hard margins in those pixels. PageSettings sizes arrive in
' hundredths of an inch and are multiplied by DPI/100. The drawing helpers divide pixel values by
' the same factor to return to the Graphics' hundredths of an inch. All values are fixed in the
' constructor from a single PrintPageEventArgs.
Option Explicit On
Option Strict On

Public Class clsPrintDocPageInfo
  
  'PRIVATE CONSTS
  
  Friend Const mdblCM_PER_INCH As Double = 2.54
  
  'PRIVATE VARS
  
  Private msngDpiFacX As Single
  Private msngDpiFacY As Single
  Private mdblPixPerCmX As Double
  Private mdblPixPerCmY As Double
  
  'PUBLIC VARS
  
  Friend mintPageWidth_px As Int32
  Friend mintPageHeight_px As Int32
  Friend mintPrintableWidth_px As Int32
  Friend mintPrintableHeight_px As Int32
  Friend mintHardMarginL_px As Int32
  Friend mintHardMarginT_px As Int32
  
  Friend Sub New(ByVal e As System.Drawing.Printing.PrintPageEventArgs)
    
    Dim rect As Rectangle
    Dim rectSng As RectangleF
    
    'get DPI factor to convert printer units to system units:
    
    msngDpiFacX = e.Graphics.DpiX / 100
    msngDpiFacY = e.Graphics.DpiY / 100
    
    'to convert system units to cm, first to pixels per inch and then to pixels per cm:
    
    mdblPixPerCmX = e.Graphics.DpiX / mdblCM_PER_INCH
    ' At 600 dpi, 1 cm is 600 / 2.54 ≈ 236.2 px, so PixOfCmX(0.15) gives 35.
    mdblPixPerCmY = e.Graphics.DpiY / mdblCM_PER_INCH
    
    'get page info, upright like the printable area (the page bounds are already turned in landscape):
    
    rect = New Rectangle(0, 0, e.PageSettings.PaperSize.Width, e.PageSettings.PaperSize.Height)
    ' A paper width of 827 hundredths of an inch at 600 dpi gives 827 × 6 = 4962 px.
    mintPageWidth_px = CInt(rect.Width * msngDpiFacX)
    mintPageHeight_px = CInt(rect.Height * msngDpiFacY)
    
    rectSng = gPrinter.PrintableArea(e.PageSettings)
    mintPrintableWidth_px = CInt(rectSng.Width * msngDpiFacX)
    mintPrintableHeight_px = CInt(rectSng.Height * msngDpiFacY)
    mintHardMarginL_px = CInt(rectSng.Left * msngDpiFacX)
    mintHardMarginT_px = CInt(rectSng.Top * msngDpiFacY)
    
    ' In landscape each width/height pair is swapped, and the left and top hard margins are
    ' swapped with them.
    If e.PageSettings.Landscape Then
      SwapInt(mintPageWidth_px, mintPageHeight_px)
      SwapInt(mintPrintableWidth_px, mintPrintableHeight_px)
      SwapInt(mintHardMarginL_px, mintHardMarginT_px)
    End If
    
  End Sub
  
  Friend Function PixOfCmX(ByVal vdblCmX As Double) As Int32
    
    ' CInt rounds to the nearest integer, with halves going to the even neighbour.
    Return CInt(vdblCmX * mdblPixPerCmX)
    
  End Function
  
  Friend Function PixOfCmY(ByVal vdblCmY As Double) As Int32
    
    Return CInt(vdblCmY * mdblPixPerCmY)
    
  End Function
  
  Friend Function CmOfPixX(ByVal vintPixX_px As Double) As Single
    
    Return CSng(vintPixX_px / mdblPixPerCmX)
    
  End Function
  
  Friend Function CmOfPixY(ByVal vintPixY_px As Double) As Single
    
    Return CSng(vintPixY_px / mdblPixPerCmY)
    
  End Function
  
  ''' <summary>
  ''' Takes printer-pixel coordinates and draws in Graphics units by dividing by the DPI factors.
  ''' </summary>
  Friend Sub DrawLine(ByVal g As Graphics, ByVal vpen As Pen, ByVal vintXMin_Px As Int32, ByVal vintYMin_Px As Int32, ByVal vintXMax_Px As Int32, ByVal vintYMax_Px As Int32)
    
    g.DrawLine(vpen, vintXMin_Px / msngDpiFacX, vintYMin_Px / msngDpiFacY, vintXMax_Px / msngDpiFacX, vintYMax_Px / msngDpiFacY)
  
  End Sub
  
  Friend Sub DrawRectangle(ByVal g As Graphics, ByVal vpen As Pen, ByVal vintLeft_px As Int32, ByVal vintTop_px As Int32, ByVal vintWidth_px As Int32, ByVal vintHeight_px As Int32)
    
    g.DrawRectangle(vpen, vintLeft_px / msngDpiFacX, vintTop_px / msngDpiFacY, vintWidth_px / msngDpiFacX, vintHeight_px / msngDpiFacY)
  
  End Sub
  
  Friend ReadOnly Property DpiFacX() As Single
    Get
      Return msngDpiFacX
    End Get
  End Property
  
  Friend ReadOnly Property DpiFacY() As Single
    Get
      Return msngDpiFacY
    End Get
  End Property
  
End Class
