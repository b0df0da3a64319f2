' Holds one memo card's grid position, label number, picture number and part, try count and
' display state, plus two screen rectangles: the frame (F fields) and the picture area (P fields).
' Save writes seven values, and Load reads the same seven in the same order. Load and LoadVT2 call
' Clear first, so both rectangles stay zero until SetFPos and SetPPos run again. ContainsPos,
' InvalidationRectangle and Paint all work from the frame rectangle, so positions must be set
' after loading before hit tests or painting mean anything.
Option Strict Off
Option Explicit On
Friend Class clsMemoCard

  Friend mintPosX As Integer
  Friend mintPosY As Integer
  'consecutive number of label (not stored on disc)
  Friend mintAbfNum As Integer

  'Pictures
  Friend mshoWmfNum As Short
  Friend mshoPart As Short

  Friend mintTry As Integer

  'This is a dublicate of the menue state.
  Friend meintState As menuState
  ''' <summary>
  ''' Load maps any stored state to Invisible or Normal only, so MouseMove, Turned and
  ''' TurnedAndRight exist only while the game runs.
  ''' </summary>
  Friend Enum menuState As Integer
    Invisible = 0
    Normal = 1
    MouseMove = 2
    Turned = 3
    TurnedAndRight = 4
  End Enum

  Friend mintFLeft As Integer
  Friend mintFTop As Integer
  Friend mintFWidth As Integer
  Friend mintFHeight As Integer

  Friend mintPLeft As Integer
  Friend mintPTop As Integer
  Friend mintPWidth As Integer
  Friend mintPHeight As Integer

  Friend Sub SetFPos(ByVal vintFLeft As Integer, ByVal vintFTop As Integer, ByVal vintFWidth As Integer, ByVal vintFHeight As Integer)
    mintFLeft = vintFLeft
    mintFTop = vintFTop
    mintFWidth = vintFWidth
    mintFHeight = vintFHeight
  End Sub

  Friend Sub SetPPos(ByVal vintPLeft As Integer, ByVal vintPTop As Integer, ByVal vintPWidth As Integer, ByVal vintPHeight As Integer)
    mintPLeft = vintPLeft
    mintPTop = vintPTop
    mintPWidth = vintPWidth
    mintPHeight = vintPHeight
  End Sub

  ''' <summary>
  ''' Resets every field, including both rectangles, which neither Save nor Load carries.
  ''' </summary>
  Friend Sub Clear()
    mintPosX = 0
    mintPosY = 0
    mintAbfNum = 0
    mshoWmfNum = 0
    mshoPart = 0
    mintTry = 0
    meintState = menuState.Invisible

    mintFLeft = 0
    mintFTop = 0
    mintFWidth = 0
    mintFHeight = 0

    mintPLeft = 0
    mintPTop = 0
    mintPWidth = 0
    mintPHeight = 0
  End Sub

  ''' <summary>
  ''' The write order must match Load line for line; the frame and picture rectangles are not
  ''' written.
  ''' </summary>
  Friend Sub Save(ByVal swr As System.IO.StreamWriter)

    swr.WriteLine(DataStr(mintPosX))
    swr.WriteLine(DataStr(mintPosY))

    swr.WriteLine(DataStr(mintAbfNum))

    swr.WriteLine(DataStr(mshoWmfNum))
    swr.WriteLine(DataStr(mshoPart))

    swr.WriteLine(DataStr(mintTry))

    swr.WriteLine(DataStr(CInt(meintState)))

  End Sub
  ''' <summary>
  ''' Reads six values and stores no state: the state comes from the sign of mintPosX, so PosX -1
  ''' gives Invisible and PosX 0 or more gives Normal.
  ''' </summary>
  Friend Sub LoadVT2(ByVal vintNFile As Integer)

    Clear()

    Input(vintNFile, mintPosX)
    Input(vintNFile, mintPosY)

    Input(vintNFile, mintAbfNum)

    Input(vintNFile, mshoWmfNum)
    Input(vintNFile, mshoPart)

    Input(vintNFile, mintTry)

    If mintPosX < 0 Then
      meintState = menuState.Invisible
    Else
      meintState = menuState.Normal
    End If

  End Sub

  ''' <summary>
  ''' For V1 or V2 it only calls UnexpectedCase and reads nothing, so the reader stays where it was.
  ''' </summary>
  Friend Sub Load(ByVal veintVersion As genuVersion, ByVal srd As System.IO.StreamReader)

    'reads the new values from file

    Select Case veintVersion
      Case genuVersion.V1, genuVersion.V2
        UnexpectedCase("")
      Case Else
        Clear()

        mintPosX = DataInt(srd.ReadLine(), 0)
        mintPosY = DataInt(srd.ReadLine(), 0)

        mintAbfNum = DataInt(srd.ReadLine(), 0)

        mshoWmfNum = DataSho(srd.ReadLine(), 0)
        mshoPart = DataSho(srd.ReadLine(), 0)

        mintTry = DataInt(srd.ReadLine(), 0)

        Dim intState As Integer = DataInt(srd.ReadLine(), 0)
        Try
          ' A stored 0 (Invisible) or 4 (TurnedAndRight) loads as Invisible; any other value, such
          ' as 2, 3 or an out-of-range 7, loads as Normal, so a loaded card never shows as turned.
          Select Case intState
            Case menuState.Invisible, menuState.TurnedAndRight
              meintState = menuState.Invisible

            Case Else
              meintState = menuState.Normal

          End Select
        Catch ex As Exception
          meintState = menuState.Invisible
        End Try
    End Select

  End Sub

  ''' <summary>
  ''' Edges count as inside: with Left 10 and Width 20, X from 10 to 30 hits. Cards with a label
  ''' number of 0 or less, or a negative PosX, never hit.
  ''' </summary>
  Friend Function ContainsPos(ByVal vintX As Integer, ByVal vintY As Integer) As Boolean
    'for the member screen position
    If mintAbfNum <= 0 Or mintPosX < 0 Then Return False
    If vintX < mintFLeft Or vintX > mintFLeft + mintFWidth Then Return False
    If vintY < mintFTop Or vintY > mintFTop + mintFHeight Then Return False

    ContainsPos = True
  End Function

  Friend Function InvalidationRectangle() As System.Drawing.Rectangle

    'This returns the invalid rectangle
    Dim rec As System.Drawing.Rectangle
    rec = New System.Drawing.Rectangle(mintFLeft, mintFTop, mintFWidth, mintFHeight)
    Return rec

  End Function

  ''' <summary>
  ''' Any exception is caught and ignored, so a failure leaves the card partly drawn.
  ''' </summary>
  Friend Sub Paint(ByVal g As Graphics, ByVal vblnUseHatch As Boolean)

    Dim blnDrawFrame As Boolean
    Dim objBrush As SolidBrush
    Dim clrFill As System.Drawing.Color

    Try

      '-----For all the states, fill the card  -----

      'Card color
      Dim cardColor As System.Drawing.Color
      cardColor = gColors(clsColors.menuType.MemoCard1)
      ' In hatch mode, cards with part 0 take the MemoCard2 colour, which tells them apart from
      ' the other part.
      If vblnUseHatch And mshoPart = 0 Then
        cardColor = gColors(clsColors.menuType.MemoCard2)
      End If

      'Rest
      Select Case meintState
        Case menuState.Invisible

          clrFill = gColors(clsColors.menuType.MemoDesk)
          blnDrawFrame = False

        Case menuState.Normal

          clrFill = cardColor

          blnDrawFrame = False

        Case menuState.MouseMove

          clrFill = cardColor
          blnDrawFrame = True

        Case menuState.Turned

          clrFill = cardColor
          blnDrawFrame = True

        Case menuState.TurnedAndRight
          clrFill = gColors(clsColors.menuType.MemoCardRight)
          blnDrawFrame = True

      End Select

      'Filling
      objBrush = New SolidBrush(clrFill)
      g.FillRectangle(objBrush, mintFLeft, mintFTop, mintFWidth, mintFHeight)
      objBrush.Dispose()

      '-----Framing -----

      If blnDrawFrame Then
        Dim objFramePen As Pen
        objFramePen = New Pen(gColors(clsColors.menuType.MemoCardBorder))
        ' Width and height are cut by Pix(1) so the outline stays inside the filled area.
        g.DrawRectangle(objFramePen, mintFLeft, mintFTop, mintFWidth - Pix(1), mintFHeight - Pix(1))
        objFramePen.Dispose()
      End If

      '-----Selecting and Picture-----
      Select Case meintState

        ' Invisible and turned cards get only the fill and frame, with no hatch or picture.
        Case menuState.Invisible, menuState.Turned, menuState.TurnedAndRight

        Case menuState.Normal, menuState.MouseMove
          Dim objwmf As PictureBox

          If vblnUseHatch Then

            Dim right As Integer
            Dim bottom As Integer
            Dim bXEOK As Boolean

            Dim X1 As Integer
            Dim Y As Integer

            Dim xe As Integer
            Dim y1 As Integer
            Dim X As Integer

            ' Hatch lines run at 45 degrees, Pix(3) apart. Each starts on the top edge, or on the
            ' right edge once past the corner, and runs down-left to the left or bottom border.
            X1 = mintFLeft + Pix(1)
            Y = mintFTop + Pix(1)
            xe = X1 + mintFWidth - Pix(3)
            y1 = Y + mintFHeight - Pix(3)

            Dim objHatchPen As Pen
            objHatchPen = New Pen(gColors(clsColors.menuType.MemoCardHatch))

            X = X1
            Do
              bXEOK = False
              If X <= xe Then
                right = X
                bottom = Y
                bXEOK = True
              Else
                ' After X passes xe, the start slides down the right edge by X - xe. The loop ends
                ' once that start falls below y1.
                right = xe
                bottom = Y + X - right
                bXEOK = (bottom <= y1)
              End If

              If bXEOK Then
                Dim X3 As Integer
                Dim x2 As Integer
                Dim y2 As Integer
                ' The length is the smaller of the distances to the left and bottom borders.
                ' Example: X1=0, y1=5, start (4,0) gives X3=min(4,5)=4, so the line runs to (0,4).
                X3 = MinInt(right - X1, y1 - bottom)
                x2 = right - X3
                y2 = bottom + X3

                g.DrawLine(objHatchPen, right, bottom, x2, y2)
              End If

              X = X + Pix(3)
            Loop While bXEOK

            objHatchPen.Dispose()

          Else

            ' A positive picture number on a card with a non-negative PosX uses the question
            ' image; otherwise the answer image is looked up by absolute value.
            If mshoWmfNum > 0 And mintPosX >= 0 Then
              objwmf = frmMemoImages.ImageForQ(mshoWmfNum)
            Else
              objwmf = frmMemoImages.ImageForA(System.Math.Abs(mshoWmfNum))
            End If
            If Not objwmf Is Nothing Then
              If Not objwmf.Image Is Nothing Then
                ' Picture areas narrower or lower than Pix(1) are skipped.
                If mintPWidth >= Pix(1) And mintPHeight >= Pix(1) Then
                  g.DrawImage(objwmf.Image, mintPLeft, mintPTop, mintPWidth, mintPHeight)
                End If
              End If
            End If
          End If

      End Select

    Catch ex As Exception

    End Try

  End Sub

End Class
