Namespace BreakOut
''' <summary>
''' A ball (and a bullet) entering a transmitter comes out of another one, preferably of the same
''' colour (clsScreen.DestTransmitter).
''' </summary>
Friend Class clsTransmitter
    Inherits clsRectangle

    Friend Const mblnTRANSMITS_BULLETS_TOO As Boolean = True

    ''' <summary>
    ''' vintPalette is the colour code of the map ('1' to '9'); transmitters of one colour belong
    ''' together.
    ''' </summary>
    Friend Sub New(ByVal vintFieldXMin As Integer, ByVal vintFieldXMax As Integer, ByVal vintFieldYMin As Integer, ByVal vintFieldYMax As Integer, ByVal vintPalette As Integer)
        MyBase.New(vintFieldXMin, vintFieldXMax, vintFieldYMin, vintFieldYMax, vintPalette, clsRectangle.menuOrientation.Irrelevant)
    End Sub

    Friend Sub New(ByVal srd As IO.StreamReader)
        MyBase.New(srd)
    End Sub

    Friend Sub NewBall()
    End Sub

    Friend Sub Paint(ByVal g As Graphics, ByVal vArgs As clsPaintArgs)
        Dim bru As Brush = vArgs.BruTransmitter(Me)
        g.FillRectangle(bru, vArgs.RectangleOfEdges(mEdgeTL, mEdgeBR, True, False))
        vArgs.DisposeObj(bru)

        Dim penLight As Pen = vArgs.PenTransmitterLight(Me)
        Dim penShadow As Pen = vArgs.PenTransmitterShadow(Me)
        vArgs.Draw3dBorder(g, mEdgeTL, mEdgeBR, penLight, penShadow)
        vArgs.DisposeObj(penLight)
        vArgs.DisposeObj(penShadow)
    End Sub

End Class
End Namespace
