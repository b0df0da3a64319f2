' Bricks as rectangles with a hit rule and scoring. A brick is soft (one touch allowed), multiple
' (a set number of touches) or hard (a touch limit of Integer.MaxValue), and mintTouches counts
' hits against mintMaxTouches. Points come from shared tables indexed by palette or touch limit.
' Bricks are built from coordinates or read from a stream after the base rectangle, and Save
' writes the base first so both stay in step. Paint draws each type with its own fill and 3D
' border, laying photo sections over soft bricks.
Option Explicit On
Option Strict On
Namespace BreakOut
Class clsBrick
  Inherits clsRectangle
  Friend Enum menuType
    Soft
    Multiple
    Hard
  End Enum
  ''' <summary>
  ''' Touch points for hard bricks, indexed by palette; 11 entries, so palettes 0 to 10, each touch
  ''' scoring the palette value.
  ''' </summary>
  Friend Shared mintPOINTS_FOR_TOUCH_HARD() As Integer = {0, _
                                                          1, _
                                                          2, _
                                                          3, _
                                                          4, _
                                                          5, _
                                                          6, _
                                                          7, _
                                                          8, _
                                                          9, _
                                                          10 _
                                                          }
  ''' <summary>
  ''' Indexed by mintMaxTouches (0 to 10): a multiple brick scores its touch limit for each touch,
  ''' e.g. limit 3 gives 3 points per touch.
  ''' </summary>
  Friend Shared mintPOINTS_FOR_TOUCH_MULTIPLE() As Integer = {0, _
                                                          1, _
                                                          2, _
                                                          3, _
                                                          4, _
                                                          5, _
                                                          6, _
                                                          7, _
                                                          8, _
                                                          9, _
                                                          10 _
                                                          }
  ''' <summary>
  ''' Soft deletion points by palette, 0 to 9, e.g. palette 2 scores 30; the multiple table below is
  ''' indexed by touch limit 0 to 10, e.g. limit 3 scores 125, each higher limit adding 50.
  ''' </summary>
  Friend Shared mintPOINTS_FOR_DELETION_SOFT() As Integer = {5, _
                                                             10, _
                                                             30, _
                                                             50, _
                                                             70, _
                                                             90, _
                                                             110, _
                                                             130, _
                                                             150, _
                                                             170 _
                                                             }
  '
  Friend Shared mintPOINTS_FOR_DELETION_MULTIPLE() As Integer = {0, _
                                                             25, _
                                                             75, _
                                                             125, _
                                                             175, _
                                                             225, _
                                                             275, _
                                                             325, _
                                                             375, _
                                                             425, _
                                                             475 _
                                                             }
  Friend meintType As menuType
  ''' <summary>
  ''' Touches allowed before removal; mintTouches counts those already taken and is saved, so
  ''' partial damage survives a save and load.
  ''' </summary>
  Friend mintMaxTouches As Integer
  Friend mintTouches As Integer
  Friend Sub New(vintXMin As Integer, vintXMax As Integer, vintYMin As Integer, vintYMax As Integer, _
                 veintType As menuType, vintPalette As Integer, Optional vintMaxTouches As Integer = 0)
    MyBase.New(vintXMin, vintXMax, vintYMin, vintYMax, vintPalette, menuOrientation.Irrelevant)
    meintType = veintType
    Select Case meintType
      Case menuType.Hard : mintMaxTouches = Integer.MaxValue
      Case menuType.Soft : mintMaxTouches = 1
      ' The optional touch limit applies to multiple bricks only; soft and hard bricks ignore it.
      Case menuType.Multiple : mintMaxTouches = vintMaxTouches
      Case Else : UnexpectedCase("")
    End Select
    NewBall()
  End Sub
  '
  Friend Sub New(srd As IO.StreamReader)
    ' The base reads its own lines first, leaving the stream at this class's three lines.
    MyBase.New(srd)
    Load(srd)
  End Sub

  '
  Friend Sub Save(swr As IO.StreamWriter)
    ' Base fields first, then type, touch limit and touches, matching the order the loading
    ' constructor reads.
    MyBase.Save(swr)
    swr.WriteLine(DataStr(CInt(meintType)))
    swr.WriteLine(DataStr(mintMaxTouches))
    swr.WriteLine(DataStr(mintTouches))
  End Sub

  '
  Private Sub Load(srd As IO.StreamReader)
    meintType = CType(DataInt(srd.ReadLine, 0), menuType)
    mintMaxTouches = DataInt(srd.ReadLine, 0)
    mintTouches = DataInt(srd.ReadLine, 0)
  End Sub

  Friend Sub NewBall()
    ' Called by the coordinate constructor so a new brick starts with no touches.
    mintTouches = 0
  End Sub
  Friend Sub Paint(g As Graphics, vArgs As clsPaintArgs, vScreen As clsScreen)
    ' Brushes and pens come from vArgs per brick and are handed to DisposeObj at the end;
    ' bruFillMid starts as Nothing because only hard bricks create it.
    Dim bruFill As Brush, bruFillMid As Brush = Nothing, penBorderTopLeft As Pen, penBorderRightTop As Pen
    Dim dblWidth As Double, dblHeight As Double
    Select Case meintType
      Case clsBrick.menuType.Soft
        bruFill = vArgs.BruBrickSoft(Me)
        g.FillRectangle(bruFill, vArgs.RectangleOfEdges(mEdgeTL, mEdgeBR, True, False))
        vArgs.DisposeObj(bruFill)
        Dim blnPhotoDraw As Boolean = False
        ' Each valid photo position that touches this brick draws its matching source section over
        ' the fill; if any did, the photo border pens are used instead.
        For intIPhotoPos = 0 To vScreen.mintNPhotoPos - 1
          With vScreen.mPhotoPos(intIPhotoPos)
            If .IsValid AndAlso .Touches(Me) Then
              g.DrawImage(CType(.PhotoBitmap, Image), vArgs.RectangleOfEdges(mEdgeTL, mEdgeBR, True, False), .SourceRectangle(Me), GraphicsUnit.Pixel)
              blnPhotoDraw = True
            End If
          End With
        Next
        If blnPhotoDraw Then
          penBorderTopLeft = vArgs.PenBrickSoftPhotoBorderLight(Me)
          penBorderRightTop = vArgs.PenBrickSoftPhotoBorderShadow(Me)
        Else
          penBorderTopLeft = vArgs.PenBrickSoftBorderLight(Me)
          penBorderRightTop = vArgs.PenBrickSoftBorderShadow(Me)
        End If
        vArgs.Draw3dBorder(g, mEdgeTL, mEdgeBR, penBorderTopLeft, penBorderRightTop)
      Case clsBrick.menuType.Hard
        dblWidth = mEdgeBR.mdblX - mEdgeTL.mdblX : dblHeight = mEdgeBR.mdblY - mEdgeTL.mdblY
        bruFill = vArgs.BruBrickHard(Me)
        bruFillMid = vArgs.BruBrickHardMid(Me)
        g.FillRectangle(bruFill, vArgs.RectangleOfEdges(mEdgeTL, mEdgeBR, True, False))
        ' Inner panel inset by 20% of width and height on each side, e.g. a 2 by 1 brick gets a
        ' 1.2 by 0.6 panel.
        g.FillRectangle(bruFillMid, vArgs.RectangleOfEdges(mEdgeTL.Add(dblWidth * 0.2, dblHeight * 0.2), _
                                           mEdgeBR.Subtract(dblWidth * 0.2, dblHeight * 0.2), True, False))
        penBorderTopLeft = vArgs.PenBrickHardBorderLight(Me)
        penBorderRightTop = vArgs.PenBrickHardBorderShadow(Me)
        vArgs.Draw3dBorder(g, mEdgeTL, mEdgeBR, penBorderTopLeft, penBorderRightTop)
      Case clsBrick.menuType.Multiple
        bruFill = vArgs.BruBrickMultiple(Me)
        g.FillRectangle(bruFill, vArgs.RectangleOfEdges(mEdgeTL, mEdgeBR, True, False))
        penBorderTopLeft = vArgs.PenBrickMultipleBorderLight(Me)
        penBorderRightTop = vArgs.PenBrickMultipleBorderShadow(Me)
        vArgs.Draw3dBorder(g, mEdgeTL, mEdgeBR, penBorderTopLeft, penBorderRightTop)
      Case Else : UnexpectedCase("") : Return
    End Select
    vArgs.DisposeObj(bruFill)
    vArgs.DisposeObj(bruFillMid)
    vArgs.DisposeObj(penBorderTopLeft)
    vArgs.DisposeObj(penBorderRightTop)
  End Sub
  Friend ReadOnly Property PointsForDeletion As Integer
    Get
      Select Case meintType
        ' Soft bricks score by palette and multiple bricks by touch limit; hard bricks score 0 on
        ' deletion.
        Case clsBrick.menuType.Soft : Return mintPOINTS_FOR_DELETION_SOFT(mintPalette)
        Case clsBrick.menuType.Multiple : Return mintPOINTS_FOR_DELETION_MULTIPLE(mintMaxTouches)
        Case clsBrick.menuType.Hard : Return 0
      End Select
    End Get
  End Property
  '
  Friend ReadOnly Property PointsForTouch As Integer
    Get
      Select Case meintType
        ' Touch points run the other way: soft bricks give none, multiple bricks score by touch
        ' limit, hard bricks by palette.
        Case clsBrick.menuType.Soft : Return 0
        Case clsBrick.menuType.Multiple : Return mintPOINTS_FOR_TOUCH_MULTIPLE(mintMaxTouches)
        Case clsBrick.menuType.Hard : Return mintPOINTS_FOR_TOUCH_HARD(mintPalette)
      End Select
    End Get
  End Property
End Class
End Namespace
