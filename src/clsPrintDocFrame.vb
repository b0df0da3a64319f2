''' <summary>
''' Holds four side widths for a box border. Draw treats each width only as on or off, drawing a
''' thin black line for each side whose width is above zero, at the given rectangle's edges.
''' </summary>
Class clsPrintDocFrame

  Friend mintWidthL, mintWidthR, mintWidthT, mintWidthB As Integer

  Friend Sub New(ByVal vintWidthL As Integer, _
                 ByVal vintWidthR As Integer, _
                 ByVal vintWidthT As Integer, _
                 ByVal vintWidthB As Integer)
    mintWidthL = vintWidthL
    mintWidthR = vintWidthR
    mintWidthT = vintWidthT
    mintWidthB = vintWidthB
  End Sub

  ''' <summary>
  ''' Draws each side whose width is positive as a one-pen black line along the rectangle's edge;
  ''' any positive width draws the same single line.
  ''' </summary>
  Friend Sub Draw(ByVal g As Graphics, _
                  ByVal vsngL As Single, _
                  ByVal vsngT As Single, _
                  ByVal vsngWidth As Single, _
                  ByVal vsngHeight As Single)
    If mintWidthL > 0 Then g.DrawLine(Pens.Black, vsngL, vsngT, vsngL, vsngT + vsngHeight)
    If mintWidthR > 0 Then g.DrawLine(Pens.Black, vsngL + vsngWidth, vsngT, vsngL + vsngWidth, vsngT + vsngHeight)
    If mintWidthT > 0 Then g.DrawLine(Pens.Black, vsngL, vsngT, vsngL + vsngWidth, vsngT)
    If mintWidthB > 0 Then g.DrawLine(Pens.Black, vsngL, vsngT + vsngHeight, vsngL + vsngWidth, vsngT + vsngHeight)
  End Sub

End Class
