' Models a rectangular glass block that is painted in one of three styles chosen by its type:
' Turn, SlowDown or Accelerate. It extends clsRectangle and adds only the type, which Save writes
' after the base rectangle data and the stream constructor reads back in the same order. The
' refraction and speed-factor constants are exposed for other code.
Option Compare Binary
Option Explicit On 
Option Strict On
Namespace BreakOut
Friend Class clsGlass
    Inherits clsRectangle

    'Refractive index:
    Friend Const mdblREFRACTION_STRENGTH As Double = 0.5

    'mblnREFRACT_WHEN_CENTRE_TOUCHES_GLASS: True:  The ball is refracted if either the Outline
    '                                     or the Centre of the Ball touches the Glass
    '                      False: The balls is refracted if the outline of the Ball
    '                             touches the Glass, regardless of the position of the centre.
    Friend Const mblnREFRACT_WHEN_CENTRE_TOUCHES_GLASS As Boolean = True

    ''' <summary>
    ''' None is -1, so Turn, SlowDown and Accelerate are 0, 1 and 2, the integers Save writes.
    ''' </summary>
    Friend Enum menuType
        None = -1
        Turn
        SlowDown
        Accelerate
    End Enum

    ''' <summary>
    ''' A value of 10 multiplied by these factors gives 10.3 or 9.7.
    ''' </summary>
    Friend Const mdblACCELERATION_FAC As Double = 1.03 '3%
    Friend Const mdblSLOW_DOWN_FAC As Double = 0.97 '3%


    Friend meintType As menuType


    Friend Sub New(ByVal veintType As menuType, ByVal vintXMin As Integer, ByVal vintXMax As Integer, ByVal vintYMin As Integer, ByVal vintYMax As Integer, ByVal vintPalette As Integer)
        ' Glass has no orientation, so the base rectangle receives Irrelevant.
        MyBase.New(vintXMin, vintXMax, vintYMin, vintYMax, vintPalette, clsRectangle.menuOrientation.Irrelevant)
        meintType = veintType
        NewBall()
    End Sub

    ''' <summary>
    ''' The base constructor reads its own lines first, and then Load reads the type line.
    ''' </summary>
    Friend Sub New(ByVal srd As System.IO.StreamReader)
        MyBase.New(srd)
        Load(srd)
    End Sub

    Friend Sub Save(ByVal swr As System.IO.StreamWriter)
        MyBase.Save(swr)

        ' The enum is written as its integer value on its own line.
        swr.WriteLine(DataStr(meintType))
    End Sub

    Private Sub Load(ByVal srd As System.IO.StreamReader)
        meintType = CType(DataInt(srd.ReadLine, 0), menuType)
    End Sub

    Friend Sub NewBall()
    End Sub



    ''' <summary>
    ''' Fills the rectangle with the brush for its type, then draws a 3D border with a light pen and
    ''' a shadow pen. Every brush and pen is created per call and released with DisposeObj.
    ''' </summary>
    Friend Sub Paint(ByVal g As System.Drawing.Graphics, ByVal vArgs As clsPaintArgs)
        Dim brush As Brush = Nothing

        Select Case meintType
            Case menuType.Turn
                brush = vArgs.BruGlassTurn(Me)
            Case menuType.SlowDown
                brush = vArgs.BruGlassSlowDown(Me)
            Case menuType.Accelerate
                brush = vArgs.BruGlassAccelerate(Me)
            Case Else
                UnexpectedCase("")
        End Select
        g.FillRectangle(brush, vArgs.RectangleOfEdges(mEdgeTL, mEdgeBR, True, False))
        vArgs.DisposeObj(brush)

        Dim penLight As Pen = vArgs.PenGlassLight(Me)
        Dim penShadow As Pen = vArgs.PenGlassShadow(Me)
        vArgs.Draw3dBorder(g, mEdgeTL, mEdgeBR, penLight, penShadow)
        vArgs.DisposeObj(penLight)
        vArgs.DisposeObj(penShadow)
    End Sub

End Class
End Namespace
