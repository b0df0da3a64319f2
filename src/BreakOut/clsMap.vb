' Models a grid of play screens, the links between them and which ones are finished, and draws the
' grid as a node-and-link diagram. clsMap owns two parallel grids. mMapScreen holds each cell's
' layout and completion flags, while mScreen holds the play screen for a cell, created by
' InitScreen or MoveTo. Links wrap around the grid edges, so column 0 can connect to the last
' column and row 0 to the last row. Moving goes through clsMapScreen's neighbour methods and is
' allowed only when the current or the target cell is completed.
Imports System.IO

Namespace BreakOut

#Region "Map"

  Friend Class clsMap

    Friend mstrName As String = ""
    ''' <summary>
    ''' Default grid size. The field initializers below size both arrays from these values before
    ''' any constructor body runs; Load replaces the sizes with those read from the file.
    ''' </summary>
    Friend mintSIZE_X As Integer = 4
    Friend mintSIZE_Y As Integer = 4
    Friend mMapScreen(mintSIZE_X - 1, mintSIZE_Y - 1) As clsMapScreen
    Friend mScreen(mintSIZE_X - 1, mintSIZE_Y - 1) As clsScreen
    ''' <summary>
    ''' Grid coordinates of the screen being played; CurMapScreen reads mMapScreen at this position.
    ''' </summary>
    Friend mintCurMapPosX As Integer
    Friend mintCurMapPosY As Integer
    Friend mdtmCreated As Date
    Private Const mchrSCREEN As Char = "o"c
    Private Const mchrLINK_X As Char = "-"c
    Private Const mchrLINK_Y As Char = "|"c
    ''' <summary>
    ''' Row that the next SetLink call writes into; it advances only after a line that contains a
    ''' screen marker.
    ''' </summary>
    Private mintScreenReadY As Integer

#Region "Init"

    ''' <summary>
    ''' Fills every cell with a map screen before SetPrefs runs, because SetLink sets flags on those
    ''' objects.
    ''' </summary>
    Friend Sub New()
      Dim IX As Integer, IY As Integer
      For IX = 0 To mintSIZE_X - 1
        For IY = 0 To mintSIZE_Y - 1
          mMapScreen(IX, IY) = New clsMapScreen(Me, IX, IY)
        Next IY
      Next IX
      SetPrefs()
      mdtmCreated = Now()
    End Sub

    Friend Sub New(ByVal srd As StreamReader, ByVal vintFileVersion As Integer)
      Load(srd, vintFileVersion)
    End Sub

    Friend Sub Dispose()
      Dim IX As Integer, IY As Integer
      For IX = 0 To mintSIZE_X - 1
        For IY = 0 To mintSIZE_Y - 1
          If mMapScreen(IX, IY) IsNot Nothing Then mMapScreen(IX, IY).Dispose()
          If mScreen(IX, IY) IsNot Nothing Then mScreen(IX, IY).Dispose()
        Next IY
      Next IX
    End Sub

#End Region

#Region "Save / Load"

    ''' <summary>
    ''' For each cell, column by column, writes the map screen's six flags, then a flag telling
    ''' whether a play screen exists, then that screen. Load depends on exactly this order.
    ''' </summary>
    Friend Sub Save(ByVal swr As StreamWriter)
      Dim IX As Integer, IY As Integer
      swr.WriteLine(IOText(mstrName))
      swr.WriteLine(DataStr(mintSIZE_X))
      swr.WriteLine(DataStr(mintSIZE_Y))
      For IX = 0 To mintSIZE_X - 1
        For IY = 0 To mintSIZE_Y - 1
          mMapScreen(IX, IY).Save(swr)
          swr.WriteLine(DataStr(mScreen(IX, IY) IsNot Nothing))
          If mScreen(IX, IY) IsNot Nothing Then mScreen(IX, IY).Save(swr)
        Next IY
      Next IX
      swr.WriteLine(DataStr(mintCurMapPosX))
      swr.WriteLine(DataStr(mintCurMapPosY))
      swr.WriteLine(DataStr(mdtmCreated))
    End Sub

    Friend Sub Load(ByVal srd As StreamReader, ByVal vintFileVersion As Integer)
      Dim IX As Integer, IY As Integer, blnExisting As Boolean
      ' Files older than version 40035 have no name line, so the default name is used and no line
      ' is consumed.
      If vintFileVersion < 40035 Then
        mstrName = DefaultName
      Else
        mstrName = IOTextRestore(srd.ReadLine)
      End If
      mintSIZE_X = DataInt(srd.ReadLine, 0)
      mintSIZE_Y = DataInt(srd.ReadLine, 0)
      ' Both grids are resized to the sizes just read, which replaces the default 4 by 4 arrays.
      ReDim mMapScreen(mintSIZE_X - 1, mintSIZE_Y - 1)
      ReDim mScreen(mintSIZE_X - 1, mintSIZE_Y - 1)
      For IX = 0 To mintSIZE_X - 1
        For IY = 0 To mintSIZE_Y - 1
          mMapScreen(IX, IY) = New clsMapScreen(Me, IX, IY, srd)
          blnExisting = DataBln(srd.ReadLine)
          If blnExisting Then
            mScreen(IX, IY) = New clsScreen(IX, IY, srd)
          End If
        Next IY
      Next IX
      mintCurMapPosX = DataInt(srd.ReadLine, 0)
      mintCurMapPosY = DataInt(srd.ReadLine, 0)
      mdtmCreated = DataDtm(srd.ReadLine)
    End Sub

#End Region

    ''' <summary>
    ''' Lays out the default map from text. Lines containing 'o' define a row of screens with '-'
    ''' links between them, and lines of '|' link the row above to the next row of screens. The four
    ''' 'o' lines here give rows 0 to 3, and the blank first line changes nothing.
    ''' </summary>
    Friend Sub SetPrefs()
      mstrName = DefaultName
      mintScreenReadY = 0
      With Me
        .SetLink("        ")
        .SetLink(" o-o-o-o")
        .SetLink("   | |  ")
        .SetLink(" o-o o o")
        .SetLink(" | | | |")
        .SetLink(" o o-o-o")
        .SetLink(" | |   |")
        .SetLink(" o-o-o o")
      End With
    End Sub

    ''' <summary>
    ''' Character column X maps to grid column X \ 2, so screens sit at odd offsets and links at
    ''' even ones. In " o-o-o-o", X = 2 is a '-' with IX = 1, which sets Left on cell 1 and Right on
    ''' cell 0. In "   | |  ", X = 3 gives IX = 1 and links that column's current row up to the row
    ''' before it. A link in column 0 or row 0 connects to the last column or row instead, matching
    ''' the neighbour methods.
    ''' </summary>
    Private Sub SetLink(ByVal vstrLine As String)
      Dim X As Integer, IX As Integer, chrX As Char
      For X = 0 To vstrLine.Length - 1
        IX = X \ 2
        chrX = vstrLine.Chars(X)
        If chrX = mchrLINK_X Then
          mMapScreen(IX, mintScreenReadY).mblnLeft = True
          If IX > 0 Then
            mMapScreen(IX - 1, mintScreenReadY).mblnRight = True
          Else
            mMapScreen(mintSIZE_X - 1, mintScreenReadY).mblnRight = True
          End If
        ElseIf chrX = mchrLINK_Y Then
          mMapScreen(IX, mintScreenReadY).mblnUp = True
          If mintScreenReadY > 0 Then
            mMapScreen(IX, mintScreenReadY - 1).mblnDown = True
          Else
            mMapScreen(IX, mintSIZE_Y - 1).mblnDown = True
          End If
        ElseIf chrX = mchrSCREEN Then
          mMapScreen(IX, mintScreenReadY).mblnExisting = True
        End If
      Next X
      ' Advancing only on screen lines makes the next '|' line link this row to the following one.
      If InStr(vstrLine, mchrSCREEN) > 0 Then mintScreenReadY += 1
    End Sub

    Private Shared ReadOnly Property DefaultName() As String
      Get
        Return "Vocatraz"
      End Get
    End Property

    ''' <summary>
    ''' Sizes the drawing in units: per axis, 1 plus 0.7 per cell plus 0.3 per gap, which gives 5.3
    ''' units for 4 cells. The unit is the smaller of 90% of the width or height divided by that
    ''' size, and the map is centred. In a 400 by 300 area the unit is about 50.9 pixels, and the
    ''' map is about 270 pixels square at left 65, top 15.
    ''' </summary>
    Friend Sub Paint(ByVal g As Graphics, ByVal vArgs As clsPaintArgs)
      Dim dblUnit As Double, dblSizeX As Double, dblSizeY As Double
      Dim intLeft As Integer, intTop As Integer, intHeight As Integer
      Dim intWidth As Integer = vArgs.mpic.ClientRectangle.Width
      intHeight = vArgs.mpic.ClientRectangle.Height
      dblSizeX = 1 + 0.7 * mintSIZE_X + 0.3 * (mintSIZE_X + 1)
      dblSizeY = 1 + 0.7 * mintSIZE_Y + 0.3 * (mintSIZE_Y + 1)
      dblUnit = MinDbl(intWidth * 0.9 / dblSizeX, intHeight * 0.9 / dblSizeY)
      intLeft = CInt((intWidth - dblSizeX * dblUnit) / 2)
      intTop = CInt((intHeight - dblSizeY * dblUnit) / 2)
      Dim intLinkX As Integer = CInt(dblUnit * 1)
      Dim intLinkY As Integer = CInt(dblUnit * 1)
      g.FillRectangle(vArgs.mbruMapBackground, intLeft, intTop, CInt(dblSizeX * dblUnit), CInt(dblSizeY * dblUnit))
      Dim IX As Integer, IY As Integer
      Dim penLink As New Pen(vArgs.mcolMapLink, CSng(0.15 * dblUnit))
      Dim dblX As Double, dblY As Double
      Dim intRadius As Integer, intX As Integer, intY As Integer
      Dim MapScreen As clsMapScreen
      Dim rect As Rectangle
      For IX = 0 To mintSIZE_X - 1
        For IY = 0 To mintSIZE_Y - 1
          MapScreen = mMapScreen(IX, IY)
          If Not MapScreen.mblnExisting Then Continue For
          ' Cell centres sit 1.15 units in from the map edge and one unit apart, so a link one
          ' unit long reaches the neighbouring centre.
          dblX = 0.8 + IX * 1.0 + 0.35
          dblY = 0.8 + IY * 1.0 + 0.35
          intX = intLeft + CInt(dblX * dblUnit)
          intY = intTop + CInt(dblY * dblUnit)
          ' Left and up links are drawn only on the wrap edge, as a stub pointing outward, because
          ' inner links are already drawn as the neighbour's right or down link. A link appears
          ' once either of its ends is completed.
          If MapScreen.mblnLeft And IX = 0 AndAlso (MapScreen.mblnCompleted Or mMapScreen(mintSIZE_X - 1, IY).mblnCompleted) Then
            g.DrawLine(penLink, intX - intLinkX, intY, intX, intY)
          End If
          If MapScreen.mblnUp And IY = 0 AndAlso (MapScreen.mblnCompleted Or mMapScreen(IX, mintSIZE_Y - 1).mblnCompleted) Then
            g.DrawLine(penLink, intX, intY - intLinkY, intX, intY)
          End If
          ' In the last column or row the neighbour check is skipped, so the wrap link there shows
          ' only when this cell is completed.
          If MapScreen.mblnRight AndAlso (MapScreen.mblnCompleted Or (IX + 1 < mintSIZE_X AndAlso mMapScreen(IX + 1, IY).mblnCompleted)) Then
            g.DrawLine(penLink, intX, intY, intX + intLinkX, intY)
          End If
          If MapScreen.mblnDown AndAlso (MapScreen.mblnCompleted Or (IY + 1 < mintSIZE_Y AndAlso mMapScreen(IX, IY + 1).mblnCompleted)) Then
            g.DrawLine(penLink, intX, intY, intX, intY + intLinkY)
          End If
          intRadius = CInt(0.3 * dblUnit)
          rect = New Rectangle(intX - intRadius, intY - intRadius, 2 * intRadius, 2 * intRadius)
          ' A cell that is not current, not completed and has no completed neighbour gets no
          ' circle, only whatever links the rules above draw.
          If MapScreen Is CurMapScreen Then
            g.FillEllipse(vArgs.mbruMapScreenCur, rect)
          ElseIf MapScreen.mblnCompleted Then
            g.FillEllipse(vArgs.mbruMapScreenCompleted, rect)
          ElseIf MapScreen.HasCompletedNeighbour() Then
            g.FillEllipse(vArgs.mbruMapScreenUnknown, rect)
            g.DrawEllipse(vArgs.mpenMapScreenUnknown, rect)
          End If
        Next IY
      Next IX
      penLink.Dispose()
    End Sub

    Friend ReadOnly Property CurMapScreen() As clsMapScreen
      Get
        Return mMapScreen(mintCurMapPosX, mintCurMapPosY)
      End Get
    End Property

    ''' <summary>
    ''' Collects the coordinates of every existing cell into flat arrays, then picks one using
    ''' RndInt over 0 to count minus 1. Returns Nothing when no cell exists.
    ''' </summary>
    Friend Function RandomMapScreen() As clsMapScreen
      Dim intPosX(mintSIZE_X * mintSIZE_Y - 1) As Integer
      Dim intPosY(mintSIZE_X * mintSIZE_Y - 1) As Integer
      Dim intN As Integer = 0
      Dim IX As Integer, IY As Integer, intIndex As Integer
      For IX = 0 To mintSIZE_X - 1
        For IY = 0 To mintSIZE_Y - 1
          If mMapScreen(IX, IY).mblnExisting Then
            intPosX(intN) = IX
            intPosY(intN) = IY
            intN += 1
          End If
        Next IY
      Next IX
      If intN = 0 Then Return Nothing
      intIndex = RndInt(0, intN - 1)
      Return mMapScreen(intPosX(intIndex), intPosY(intIndex))
    End Function

    Friend Function InitScreen() As clsScreen
      Return InitScreen(RandomMapScreen())
    End Function

    Friend Function InitScreen(ByVal vMapScreen As clsMapScreen) As clsScreen
      Return InitScreen(vMapScreen.mintMapPosX, vMapScreen.mintMapPosY)
    End Function

    ''' <summary>
    ''' Negative coordinates ask for a random cell from the whole grid, whether it exists or not. A
    ''' new play screen always replaces any screen already at that cell, and that cell becomes
    ''' current.
    ''' </summary>
    Friend Function InitScreen(ByVal vintMapPosX As Integer, ByVal vintMapPosY As Integer) As clsScreen
      If vintMapPosX < 0 Or vintMapPosY < 0 Then
        vintMapPosX = RndInt(0, mintSIZE_X - 1)
        vintMapPosY = RndInt(0, mintSIZE_Y - 1)
      End If
      mScreen(vintMapPosX, vintMapPosY) = New clsScreen(vintMapPosX, vintMapPosY)
      mintCurMapPosX = vintMapPosX
      mintCurMapPosY = vintMapPosY
      Return mScreen(vintMapPosX, vintMapPosY)
    End Function

    Friend Function Screen(ByVal vintMapPosX As Integer, ByVal vintMapPosY As Integer) As clsScreen
      Return mScreen(vintMapPosX, vintMapPosY)
    End Function

    ''' <summary>
    ''' Returns Nothing when there is no link in that direction or when neither the current nor the
    ''' target cell is completed. A target that already has a play screen keeps it; only one without
    ''' a screen gets a new one.
    ''' </summary>
    Private Function MoveTo(ByVal vNewMapScreen As clsMapScreen) As clsScreen
      If vNewMapScreen Is Nothing Then Return Nothing
      If Not CurMapScreen.mblnCompleted And Not vNewMapScreen.mblnCompleted Then Return Nothing
      If mScreen(vNewMapScreen.mintMapPosX, vNewMapScreen.mintMapPosY) Is Nothing Then
        InitScreen(vNewMapScreen)
      End If
      mintCurMapPosX = vNewMapScreen.mintMapPosX
      mintCurMapPosY = vNewMapScreen.mintMapPosY
      Return mScreen(mintCurMapPosX, mintCurMapPosY)
    End Function

    Friend Function MoveUp() As clsScreen
      Return MoveTo(CurMapScreen.TopNeighbour())
    End Function

    Friend Function MoveDown() As clsScreen
      Return MoveTo(CurMapScreen.BottomNeighbour())
    End Function

    Friend Function MoveLeft() As clsScreen
      Return MoveTo(CurMapScreen.LeftNeighbour())
    End Function

    Friend Function MoveRight() As clsScreen
      Return MoveTo(CurMapScreen.RightNeighbour())
    End Function

    ''' <summary>
    ''' Non-existing cells are skipped, so a map with no existing cells counts as all completed.
    ''' </summary>
    Friend ReadOnly Property AllScreensCompleted() As Boolean
      Get
        Dim IX As Integer, IY As Integer
        For IX = 0 To mintSIZE_X - 1
          For IY = 0 To mintSIZE_Y - 1
            If mMapScreen(IX, IY) Is Nothing OrElse Not mMapScreen(IX, IY).mblnExisting Then Continue For
            If mMapScreen(IX, IY).mblnCompleted Then Continue For
            Return False
          Next IY
        Next IX
        Return True
      End Get
    End Property

    Friend ReadOnly Property ScreenCount() As Integer
      Get
        Dim intCount As Integer = 0
        Dim IX As Integer, IY As Integer
        For IX = 0 To mintSIZE_X - 1
          For IY = 0 To mintSIZE_Y - 1
            If mMapScreen(IX, IY) IsNot Nothing AndAlso mMapScreen(IX, IY).mblnExisting Then intCount += 1
          Next IY
        Next IX
        Return intCount
      End Get
    End Property

  End Class

  ''' <summary>
  ''' Flags for one grid cell: whether it holds a screen, which directions link out of it and
  ''' whether it has been completed. The neighbour methods read the parent map's grid, so they need
  ''' the parent reference that Dispose clears.
  ''' </summary>
  Friend Class clsMapScreen

    Private mParentMap As clsMap
    Friend mintMapPosX As Integer
    Friend mintMapPosY As Integer
    Friend mblnExisting As Boolean
    Friend mblnLeft As Boolean
    Friend mblnRight As Boolean
    Friend mblnUp As Boolean
    Friend mblnDown As Boolean
    Friend mblnCompleted As Boolean

#Region "Init"

    Friend Sub New(ByVal vParentMap As clsMap, ByVal vintMapPosX As Integer, ByVal vintMapPosY As Integer)
      mParentMap = vParentMap
      mintMapPosX = vintMapPosX
      mintMapPosY = vintMapPosY
    End Sub

    Friend Sub New(ByVal vParentMap As clsMap, ByVal vintMapPosX As Integer, ByVal vintMapPosY As Integer, ByVal srd As StreamReader)
      mParentMap = vParentMap
      mintMapPosX = vintMapPosX
      mintMapPosY = vintMapPosY
      Load(srd)
    End Sub

    Friend Sub Dispose()
      mParentMap = Nothing
    End Sub

#End Region

#Region "Save / Load"

    Friend Sub Save(ByVal swr As StreamWriter)
      swr.WriteLine(DataStr(mblnExisting))
      swr.WriteLine(DataStr(mblnLeft))
      swr.WriteLine(DataStr(mblnRight))
      swr.WriteLine(DataStr(mblnUp))
      swr.WriteLine(DataStr(mblnDown))
      swr.WriteLine(DataStr(mblnCompleted))
    End Sub

    Private Sub Load(ByVal srd As StreamReader)
      mblnExisting = DataBln(srd.ReadLine)
      mblnLeft = DataBln(srd.ReadLine)
      mblnRight = DataBln(srd.ReadLine)
      mblnUp = DataBln(srd.ReadLine)
      mblnDown = DataBln(srd.ReadLine)
      mblnCompleted = DataBln(srd.ReadLine)
    End Sub

#End Region

    ''' <summary>
    ''' Returns Nothing when there is no left link; from column 0, the neighbour is the last column
    ''' of the same row. The other three neighbour methods wrap in the same way.
    ''' </summary>
    Friend Function LeftNeighbour() As clsMapScreen
      If Not mblnLeft Then Return Nothing
      If mintMapPosX = 0 Then
        Return mParentMap.mMapScreen(mParentMap.mintSIZE_X - 1, mintMapPosY)
      End If
      Return mParentMap.mMapScreen(mintMapPosX - 1, mintMapPosY)
    End Function

    Friend Function RightNeighbour() As clsMapScreen
      If Not mblnRight Then Return Nothing
      If mintMapPosX + 1 = mParentMap.mintSIZE_X Then
        Return mParentMap.mMapScreen(0, mintMapPosY)
      End If
      Return mParentMap.mMapScreen(mintMapPosX + 1, mintMapPosY)
    End Function

    Friend Function TopNeighbour() As clsMapScreen
      If Not mblnUp Then Return Nothing
      If mintMapPosY = 0 Then
        Return mParentMap.mMapScreen(mintMapPosX, mParentMap.mintSIZE_Y - 1)
      End If
      Return mParentMap.mMapScreen(mintMapPosX, mintMapPosY - 1)
    End Function

    Friend Function BottomNeighbour() As clsMapScreen
      If Not mblnDown Then Return Nothing
      If mintMapPosY + 1 = mParentMap.mintSIZE_Y Then
        Return mParentMap.mMapScreen(mintMapPosX, 0)
      End If
      Return mParentMap.mMapScreen(mintMapPosX, mintMapPosY + 1)
    End Function

    ''' <summary>
    ''' Each check tests the link flag first, so the neighbour lookup here never returns Nothing. If
    ''' no linked neighbour is completed, the function ends without a Return and yields False.
    ''' </summary>
    Friend Function HasCompletedNeighbour() As Boolean
      If mblnLeft AndAlso LeftNeighbour.mblnCompleted Then Return True
      If mblnRight AndAlso RightNeighbour.mblnCompleted Then Return True
      If mblnUp AndAlso TopNeighbour.mblnCompleted Then Return True
      If mblnDown AndAlso BottomNeighbour.mblnCompleted Then Return True
    End Function

  End Class

#End Region

End Namespace
