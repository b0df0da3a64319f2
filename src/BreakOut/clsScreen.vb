' Holds one playing field of a breakout game. The field is built either from a built-in character
' map, chosen by the field's grid position, or from a stream written by Save. ReadField then turns
' that map into walls, traps, bricks, bats, glasses, transmitters and ball start cells, and writes
' a simplified map that CalcBatBorders and CalcSpeedFactor read later. Refresh drives each frame:
' it turns key state into bat speeds, then steps from one earliest collision to the next, running
' due tasks, moving everything up to that moment and applying the collision until the elapsed time
' is used up. NewBall must run before play so that balls exist and tasks are reset. Pause and the
' state enum stop game time while a caught bonus waits to be handled.
Imports System.Drawing.Drawing2D
Imports System.Text
Namespace BreakOut
    ''' <summary>
    ''' Every object list here is an array paired with a count field. The count, not the array
    ''' length, says how many entries are live, because the Add helpers grow arrays one slot at a
    ''' time and the Delete helpers only move the last entry into the freed slot and decrement the
    ''' count. Loops must therefore run to the count, and the index of the last entry changes
    ''' whenever another one is deleted.
    ''' </summary>
    Friend Class clsScreen
        ''' <summary>
        ''' Chance, as a fraction of 1, that a soft brick broken by a ball drops a bonus (0.12); a
        ''' Multiple brick broken by a ball uses the doubled chance below (0.24).
        ''' </summary>
        Private Const msngBONUS_PROBABILITY_SOFT_BRICK As Single = 12 / 100
        Private Const msngBONUS_PROBABILITY_MULTIPLE_BRICK As Single = 24 / 100
        ''' <summary>
        ''' Value 0.4; in this file it is used only as the sideways component of the spread vector
        ''' in the BallX3 bonus.
        ''' </summary>
        Private Const mdblPHOTO_AREA_COVERED_MIN As Double = 0.4
        ''' <summary>
        ''' If no brick has been hit for this many seconds of simulated time, Refresh releases a
        ''' bonus from a random brick and restarts the brick-hit clock.
        ''' </summary>
        Private Const mdblAUTO_BONUS_AFTER_LAST_BRICK_HIT_S As Double = 20
        ''' <summary>
        ''' Bounds of the random delay, in seconds, passed when the Swap_Players task is scheduled
        ''' as play starts.
        ''' </summary>
        Friend Const mdblPLAYER_SWAP_MIN_S As Double = 4
        Friend Const mdblPLAYER_SWAP_MAX_S As Double = 45
        ''' <summary>
        ''' Largest time step, 0.05 s, that one Refresh will simulate; a longer gap since the last
        ''' refresh is cut down to this.
        ''' </summary>
        Private Const mdblMAX_REFRESH_TIME_SPAN_S As Double = 50 / 1000
        ''' <summary>
        ''' Map legend read by ReadField: characters ending in _X are read along rows and those
        ''' ending in _Y down columns. Brick, glass, monster and transmitter letters are followed by
        ''' a colour digit, and the lowercase continuation letters only fill the rest of a block.
        ''' </summary>
        Friend Const mchrOUT As Char = " "c
        Friend Const mchrTRAP_X As Char = ">"c
        Friend Const mchrTRAP_Y As Char = "v"c
        Friend Const mchrWALL_X As Char = "-"c
        Friend Const mchrWALL_Y As Char = "|"c
        Friend Const mchrWALL_XY As Char = "+"c
        Friend Const mchrBRICK_SOFT_X As Char = "x"c
        Friend Const mchrBRICK_SOFT_Y As Char = "y"c
        Friend Const mchrBRICK_MULTI_X As Char = "X"c
        Friend Const mchrBRICK_MULTI_Y As Char = "Y"c
        Friend Const mchrBRICK_HARD_X As Char = "="c
        Friend Const mchrBRICK_HARD_Y As Char = "#"c
        Friend Const mchrBAT_PL1_X As Char = "%"c
        Friend Const mchrBAT_PL1_Y As Char = "§"c
        Friend Const mchrBAT_PL2_X As Char = "&"c
        Friend Const mchrBAT_PL2_Y As Char = "$"c
        Friend Const mchrGLASS_TURN_START As Char = "G"c
        Friend Const mchrGLASS_TURN_CONT As Char = "g"c
        Friend Const mchrGLASS_ACCELERATE_START As Char = "F"c
        Friend Const mchrGLASS_ACCELERATE_CONT As Char = "f"c
        Friend Const mchrGLASS_SLOWDOWN_START As Char = "S"c
        Friend Const mchrGLASS_SLOWDOWN_CONT As Char = "s"c
        Friend Const mchrMONSTER_START As Char = "M"c
        Friend Const mchrMONSTER_CONT As Char = "m"c
        Friend Const mchrTRANSMITTER_START As Char = "T"c
        Friend Const mchrTRANSMITTER_CONT As Char = "t"c
        Friend Const mchrBALL_START As Char = "o"c
        Friend Const mchrEMPTY As Char = "∙"c

        ''' <summary>
        ''' Characters written into mchrFieldSimple, one per category, so every brick type becomes
        ''' 'x', every glass 'G' and both players' bats '%'. Several share their value with a map
        ''' character above, so code reading the simplified map can compare against either set.
        ''' </summary>
        Friend Const mchrSIMPLE_TRAP As Char = ">"c
        Friend Const mchrSIMPLE_WALL As Char = "-"c
        Friend Const mchrSIMPLE_BRICK As Char = "x"c
        Friend Const mchrSIMPLE_BAT As Char = "%"c
        Friend Const mchrSIMPLE_GLASS As Char = "G"c
        Friend Const mchrSIMPLE_MONSTER As Char = "M"c
        Friend Const mchrSIMPLE_TRANSMITTER As Char = "T"c
        Friend Const mchrSIMPLE_BALL_START As Char = "o"c
        Friend Const mchrSIMPLE_EMPTY As Char = "∙"c

        ''' <summary>
        ''' Block sizes of the multi-cell objects. ReadField creates each block from its start
        ''' letter at the top-left cell, so a map must reserve this many columns and rows for it.
        ''' </summary>
        Private Const mintMONSTER_WIDTH As Integer = 3
        Private Const mintMONSTER_HEIGHT As Integer = 3
        Private Const mintGLASS_WIDTH As Integer = 2
        Private Const mintGLASS_HEIGHT As Integer = 2
        Private Const mintTRANSMITTER_WIDTH As Integer = 2
        Private Const mintTRANSMITTER_HEIGHT As Integer = 2
        ''' <summary>
        ''' Grid position of this field; Name turns it into the letter-digit key that selects the
        ''' map layout.
        ''' </summary>
        Friend mintMapPosX As Integer
        Friend mintMapPosY As Integer
        ''' <summary>
        ''' Key state for the players; Refresh reads it every frame and Finish clears it.
        ''' </summary>
        Friend mKeys As clsKeys
        ''' <summary>
        ''' Width in cells, grown by Add to the longest map line. Together with mintSizeY it bounds
        ''' every field array and the area tested by MovingObjIsOutsideScreen.
        ''' </summary>
        Friend mintSizeX As Integer 'unbedingt > 0!
        Friend mintSizeY As Integer 'unbedingt > 0!
        ''' <summary>
        ''' The map as characters, indexed (x, y). Cells of destroyed bricks are overwritten with
        ''' mchrEMPTY, so the border scans in CalcBatBorders see the gap.
        ''' </summary>
        Private mchrField(,) As Char
        ''' <summary>
        ''' Simplified map built by ReadField, holding one category character per cell.
        ''' CalcSpeedFactor traces paths between bats and traps through it.
        ''' </summary>
        Private mchrFieldSimple(,) As Char
        Friend meintState As menuState
        Friend mPhotoPos() As clsPhotoPos
        Friend mintNPhotoPos As Integer
        ''' <summary>
        ''' Cells of the 'o' characters. NewBall creates one ball at each, so a map with two 'o'
        ''' starts every round with two balls.
        ''' </summary>
        Friend mintBallStartX() As Integer
        Friend mintBallStartY() As Integer
        Friend mintNBallStart As Integer
        Friend mWall() As clsWall
        Friend mintNWall As Integer
        Friend mBat() As clsBat
        Friend mintNBat As Integer
        Friend mBrick() As clsBrick
        Friend mintNBrick As Integer
        Friend mGlass() As clsGlass
        Friend mintNGlass As Integer
        Friend mTransmitter() As clsTransmitter
        Friend mintNTransmitter As Integer
        ''' <summary>
        ''' Live balls; created only by NewBall and by split bonuses, emptied by Finish, and never
        ''' written by Save.
        ''' </summary>
        Friend mBall() As clsBall
        Friend mintNBall As Integer
        Friend mBonus() As clsBonus
        Friend mintNBonus As Integer
        Friend mBullet() As clsBullet
        Friend mintNBullet As Integer
        ''' <summary>
        ''' Pending timed effects. Punctual tasks run once when their completion time has passed;
        ''' continuous ones run on every simulation step until they report completion.
        ''' </summary>
        Friend mTask() As clsTask
        Friend mintNTask As Integer
        ''' <summary>
        ''' Simulation clock: the moment up to which objects have been moved. Within one Refresh it
        ''' advances in steps that end at each collision, so it can lag behind Now until the frame
        ''' ends.
        ''' </summary>
        Friend mdtmLastRefresh As Date
        ''' <summary>
        ''' Incremented once per simulation step and reset to 0 on reaching Integer.MaxValue, so it
        ''' never overflows.
        ''' </summary>
        Friend mintRefreshID As Integer
        ''' <summary>
        ''' Set when the whole view must be redrawn; the next Refresh passes this on through
        ''' vArgs.InvalidateAll and clears it.
        ''' </summary>
        Friend mblnInvalidateAll As Boolean
        ''' <summary>
        ''' Simulated time of the last brick hit, compared against
        ''' mdblAUTO_BONUS_AFTER_LAST_BRICK_HIT_S for the automatic bonus.
        ''' </summary>
        Friend mdtmLastBrickHit As Date
        ''' <summary>
        ''' Trap that swallowed the last ball. It is passed to DecreaseLives when the NewBall task
        ''' runs, and NewBall clears it.
        ''' </summary>
        Friend mLastTrap As clsWall
        ''' <summary>
        ''' Moment the current pause or bonus hit began; on resume every task is shifted by the time
        ''' elapsed since then.
        ''' </summary>
        Friend mdtmPaused As Date
        ''' <summary>
        ''' Pending bonus-bat contact while play waits for the bonus to be handled. Its stored
        ''' indexes stay valid because Refresh neither moves nor deletes objects in the waiting
        ''' states.
        ''' </summary>
        Friend mBonusBatCollisionTask As clsBonusBatCollisionTask

        ''' <summary>
        ''' Builds a field from the built-in map for this grid position. mKeys is created before
        ''' SetField, and SetField ends with ReadField, so the object lists exist when the
        ''' constructor returns; balls are not created until NewBall.
        ''' </summary>
        Friend Sub New(ByVal vintMapPosX As Integer, ByVal vintMapPosY As Integer)
            mintMapPosX = vintMapPosX
            mintMapPosY = vintMapPosY
            mKeys = New clsKeys(Me)
            SetField(Name)
        End Sub

        ''' <summary>
        ''' Restores a field from a stream written by Save; the maps and object lists come from the
        ''' stream instead of the built-in layouts.
        ''' </summary>
        Friend Sub New(ByVal vintMapPosX As Integer, ByVal vintMapPosY As Integer, ByVal srd As IO.StreamReader)
            mintMapPosX = vintMapPosX
            mintMapPosY = vintMapPosY
            mKeys = New clsKeys(Me)
            Load(srd)
        End Sub

        ''' <summary>
        ''' Writes one value per line: width, height, the map rows, the simplified map rows and the
        ''' state. Each object list follows as a count and then its entries: photo positions, ball
        ''' starts as x/y pairs, walls, bats, bricks, glasses and transmitters. Load reads in
        ''' exactly this order, so any change must be made in both. Balls, bonuses, bullets and
        ''' tasks are not written.
        ''' </summary>
        Friend Sub Save(ByVal swr As IO.StreamWriter)
            Dim x As Integer
            Dim y As Integer
            Dim i As Integer
            Dim sb As StringBuilder
            Dim sbSimple As StringBuilder
            Dim p As Integer

            swr.WriteLine(DataStr(mintSizeX))
            swr.WriteLine(DataStr(mintSizeY))
            ' Each map row is written as a single string of mintSizeX characters; Load reads the
            ' same number of characters back from each restored line.
            For y = 0 To mintSizeY - 1
                sb = New StringBuilder
                For x = 0 To mintSizeX - 1
                    sb.Append(mchrField(x, y))
                Next x
                swr.WriteLine(IOText(sb.ToString))
            Next y
            For y = 0 To mintSizeY - 1
                sbSimple = New StringBuilder
                For x = 0 To mintSizeX - 1
                    sbSimple.Append(mchrFieldSimple(x, y))
                Next x
                swr.WriteLine(IOText(sbSimple.ToString))
            Next y
            swr.WriteLine(DataStr(meintState))
            swr.WriteLine(DataStr(mintNPhotoPos))
            For p = 0 To mintNPhotoPos - 1
                mPhotoPos(p).Save(swr)
            Next p
            swr.WriteLine(DataStr(mintNBallStart))
            For i = 0 To mintNBallStart - 1
                swr.WriteLine(DataStr(mintBallStartX(i)))
                swr.WriteLine(DataStr(mintBallStartY(i)))
            Next i
            swr.WriteLine(DataStr(mintNWall))
            For i = 0 To mintNWall - 1
                mWall(i).Save(swr)
            Next i
            swr.WriteLine(DataStr(mintNBat))
            For i = 0 To mintNBat - 1
                mBat(i).Save(swr)
            Next i
            swr.WriteLine(DataStr(mintNBrick))
            For i = 0 To mintNBrick - 1
                mBrick(i).Save(swr)
            Next i
            swr.WriteLine(DataStr(mintNGlass))
            For i = 0 To mintNGlass - 1
                mGlass(i).Save(swr)
            Next i
            swr.WriteLine(DataStr(mintNTransmitter))
            For i = 0 To mintNTransmitter - 1
                mTransmitter(i).Save(swr)
            Next i
        End Sub

        ''' <summary>
        ''' Mirror of Save: every ReadLine here must line up with a WriteLine there. After the saved
        ''' parts, the live state (balls, bonuses, bullets, tasks and clocks) is reset as for a
        ''' fresh field. mblnInvalidateAll is set so that the first Refresh repaints everything.
        ''' </summary>
        Private Sub Load(ByVal srd As IO.StreamReader)
            Dim x As Integer
            Dim y As Integer
            Dim i As Integer
            Dim intNPhotoPos As Integer
            Dim photopos As clsPhotoPos
            Dim s As String
            Dim ss As String
            Dim exc As Exception
            Dim w As Integer
            Dim v As Integer
            Dim z As Integer
            Dim g As Integer
            Dim t As Integer

            mintSizeX = DataInt(srd.ReadLine, 0)
            mintSizeY = DataInt(srd.ReadLine, 0)
            ' Both maps are sized from the saved dimensions before any row is read. Each row line
            ' must therefore hold at least mintSizeX characters, or Chars(x) throws.
            ReDim mchrField(mintSizeX - 1, mintSizeY - 1)
            ReDim mchrFieldSimple(mintSizeX - 1, mintSizeY - 1)
            For y = 0 To mintSizeY - 1
                s = IOTextRestore(srd.ReadLine)
                For x = 0 To mintSizeX - 1
                    mchrField(x, y) = s.Chars(x)
                Next x
            Next y
            For y = 0 To mintSizeY - 1
                ss = IOTextRestore(srd.ReadLine)
                For x = 0 To mintSizeX - 1
                    mchrFieldSimple(x, y) = ss.Chars(x)
                Next x
            Next y
            ' If reading or converting the state line throws, the state falls back to ReadyToStart
            ' instead of aborting the load.
            Try
                meintState = DataInt(srd.ReadLine, 0)
            Catch exc
                meintState = menuState.ReadyToStart
            End Try
            mintNPhotoPos = 0
            mPhotoPos = Nothing
            intNPhotoPos = DataInt(srd.ReadLine, 0)
            ReDim mPhotoPos(mintNPhotoPos - 1)
            For i = 0 To intNPhotoPos - 1
                photopos = New clsPhotoPos(srd)
            Next i
            mintNBallStart = DataInt(srd.ReadLine, 0)
            ReDim mintBallStartX(mintNBallStart - 1)
            ReDim mintBallStartY(mintNBallStart - 1)
            For i = 0 To mintNBallStart - 1
                mintBallStartX(i) = DataInt(srd.ReadLine, 0)
                mintBallStartY(i) = DataInt(srd.ReadLine, 0)
            Next i
            ' A list whose count is zero keeps whatever array it had. Every loop runs only to the
            ' count, so that array is never indexed.
            mintNWall = DataInt(srd.ReadLine, 0)
            If mintNWall > 0 Then
                ReDim mWall(mintNWall - 1)
                For w = 0 To mintNWall - 1
                    mWall(w) = New clsWall(srd)
                Next w
            End If
            mintNBat = DataInt(srd.ReadLine, 0)
            If mintNBat > 0 Then
                ReDim mBat(mintNBat - 1)
                For v = 0 To mintNBat - 1
                    ' Bats are rebuilt with a reference to this field as well as the stream.
                    mBat(v) = New clsBat(Me, srd)
                Next v
            End If
            mintNBrick = DataInt(srd.ReadLine, 0)
            If mintNBrick > 0 Then
                ReDim mBrick(mintNBrick - 1)
                For z = 0 To mintNBrick - 1
                    mBrick(z) = New clsBrick(srd)
                Next z
            End If
            mintNGlass = DataInt(srd.ReadLine, 0)
            If mintNGlass > 0 Then
                ReDim mGlass(mintNGlass - 1)
                For g = 0 To mintNGlass - 1
                    mGlass(g) = New clsGlass(srd)
                Next g
            End If
            mintNTransmitter = DataInt(srd.ReadLine, 0)
            If mintNTransmitter > 0 Then
                ReDim mTransmitter(mintNTransmitter - 1)
                For t = 0 To mintNTransmitter - 1
                    mTransmitter(t) = New clsTransmitter(srd)
                Next t
            End If
            ' No live objects are restored: balls, bonuses, bullets and tasks start empty, and
            ' both clocks start at Now.
            mintNBall = 0
            mintNBonus = 0
            mintNBullet = 0
            mdtmLastRefresh = Now
            mintRefreshID = 0
            mblnInvalidateAll = True
            mdtmLastBrickHit = Now
            mintNTask = 0
            mBonusBatCollisionTask = Nothing
        End Sub

        ''' <summary>
        ''' The letter comes from the column and the digit from the row, counting from 'A' and '1'.
        ''' Position (2, 1) gives "C2" and position (0, 3) gives "A4". SetField uses this as the map
        ''' key.
        ''' </summary>
        Friend ReadOnly Property Name() As String
            Get
                Name = ChrW(Asc("A") + mintMapPosX) & ChrW(Asc("1") + mintMapPosY)
            End Get
        End Property

        ''' <summary>
        ''' Drops the references to the arrays and helper objects but leaves the count fields
        ''' unchanged. No other method may be called afterwards, since their loops would index the
        ''' released arrays.
        ''' </summary>
        Friend Sub Dispose()
            mKeys = Nothing
            mchrField = Nothing
            mchrFieldSimple = Nothing
            mPhotoPos = Nothing
            mWall = Nothing
            mBat = Nothing
            mBrick = Nothing
            mGlass = Nothing
            mTransmitter = Nothing
            mBall = Nothing
            mBonus = Nothing
            mBullet = Nothing
            mTask = Nothing
            mBonusBatCollisionTask = Nothing
        End Sub

        ''' <summary>
        ''' Appends one map line as row mintSizeY and widens mintSizeX to the longest line so far.
        ''' ReDim Preserve keeps existing cells but may only change the last dimension, so no later
        ''' line may be longer than the first. Shorter lines leave their trailing cells at the
        ''' default character. A Nothing line is reported through UnexpectedCase and skipped.
        ''' </summary>
        Private Sub Add(ByVal vstrFieldLine As String)
            Dim i As Integer

            If vstrFieldLine Is Nothing Then
                UnexpectedCase("")
                Exit Sub
            End If
            mintSizeX = MaxInt(mintSizeX, vstrFieldLine.Length)
            ReDim Preserve mchrField(mintSizeX - 1, mintSizeY)
            For i = 0 To vstrFieldLine.Length - 1
                mchrField(i, mintSizeY) = vstrFieldLine.Chars(i)
            Next i
            mintSizeY = mintSizeY + 1
        End Sub

        ''' <summary>
        ''' Loads the built-in map for a position key by calling Add once per line, top to bottom.
        ''' It then derives all objects with ReadField and resets the photo positions. A key with no
        ''' matching Case adds no lines.
        ''' </summary>
        Private Sub SetField(ByVal vstrPosition As String)
            Dim i As Integer
            Select Case vstrPosition
                Case ""
                    ' A bordered field with 23 empty rows between the top and bottom walls, 40 ×
                    ' 25 cells in all.
                    Add("+--------------------------------------+")
                    For i = 1 To 23
                        Add("|∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙|")
                    Next i
                    Add("+--------------------------------------+")
                '                    1234567890123456789012345678901234567890
                Case "A1"
                    ' Reading the legend on this layout: 'x3' is a soft brick of colour 3 and '=1'
                    ' a hard brick. The 'v' columns are vertical traps and '§' and '$' the two
                    ' players' vertical bats. 'T8' over 'tt' is a transmitter block of colour 8,
                    ' and 'o' is the ball start.
                    Add("+--------------------------------------+")
                    Add("|x3x3x3x3x3x3x3x3x3=1x3x3x3x3x3x3x3x3x3|")
                    Add("|x5x5x5x5x5x5x5x5x5=1x5x5x5x5x5x5x5x5x5|")
                    Add("|x8x8x8x8x8x8x8x8x8=1x8x8x8x8x8x8x8x8x8|")
                    Add("|∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙=1∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙|")
                    Add("|∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙=1∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙|")
                    Add("|∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙=1∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙|")
                    Add("|∙∙∙∙∙∙=1=1=1=1=1=1=1=1=1=1=1=1=1∙∙∙∙∙∙|")
                    Add("|∙∙∙∙∙∙=1v∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙v=1∙∙∙∙∙∙|")
                    Add("|∙∙∙∙∙∙=1v∙∙∙∙∙∙∙∙∙o∙∙∙∙∙∙∙∙∙∙v=1∙∙∙∙∙∙|")
                    Add("|∙∙∙∙∙∙=1v∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙v=1∙∙∙∙∙∙|")
                    Add("|∙∙T8∙∙=1v§∙∙∙∙∙∙∙∙T8∙∙∙∙∙∙∙∙$v=1∙∙∙T8∙|")
                    Add("|∙∙tt∙∙=1v∙∙∙∙∙∙∙∙∙tt∙∙∙∙∙∙∙∙∙v=1∙∙∙tt∙|")
                    Add("|∙∙∙∙∙∙=1v∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙v=1∙∙∙∙∙∙|")
                    Add("|∙∙∙∙∙∙=1v∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙v=1∙∙∙∙∙∙|")
                    Add("|∙∙∙∙∙∙=1v∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙v=1∙∙∙∙∙∙|")
                    Add("|∙∙∙∙∙∙=1=1=1=1=1=1=1=1=1=1=1=1=1∙∙∙∙∙∙|")
                    Add("|∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙=1∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙|")
                    Add("|∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙=1∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙|")
                    Add("|∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙=1∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙|")
                    Add("|∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙=1∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙|")
                    Add("|x8x8x8x8x8x8x8x8x8=1x8x8x8x8x8x8x8x8x8|")
                    Add("|x5x5x5x5x5x5x5x5x5=1x5x5x5x5x5x5x5x5x5|")
                    Add("|x3x3x3x3x3x3x3x3x3=1x3x3x3x3x3x3x3x3x3|")
                    Add("+--------------------------------------+")
                Case "A2"
                    Add("+--------------------------------------+")
                    Add("|x4x4x4x4x4x4x4x4x4x4x4x4x4x4x4x4x4x4x4|")
                    Add("|x4yyyyyy∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙yyyyyyx4|")
                    Add("|x4222224∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙422222x4|")
                    Add("|x4yyyyy∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙yyyyyx4|")
                    Add("|x422224∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙42222x4|")
                    Add("|x4yyyy∙∙∙∙∙∙∙∙∙∙∙%∙∙∙∙∙∙∙∙∙∙∙∙∙∙yyyyx4|")
                    Add("|x42224∙∙∙∙∙∙∙>>>>>>>>>>∙∙∙∙∙∙∙∙∙4222x4|")
                    Add("|x4yyy∙∙∙∙∙∙∙∙v=7=7=7=7v∙∙∙∙∙∙∙∙∙∙yyyx4|")
                    Add("|x4224∙∙∙∙∙∙∙∙v#∙∙∙∙∙∙#v$∙∙∙∙∙∙∙∙∙422x4|")
                    Add("|x4yyy∙∙∙∙∙∙∙∙v7∙o∙∙∙∙7v∙∙∙∙∙∙∙∙∙∙yyyx4|")
                    Add("|x4224∙∙∙∙∙∙∙§v#∙∙∙∙∙∙#v∙∙∙∙∙∙∙∙∙∙422x4|")
                    Add("|x4x4∙∙∙∙∙∙∙∙∙v7∙∙∙∙∙∙7v∙∙∙∙∙∙∙∙∙∙∙x4x4|")
                    Add("|x4yyy∙∙∙∙∙∙∙∙v#∙∙∙∙∙∙=7∙∙∙∙∙∙∙∙∙∙yyyx4|")
                    Add("|x4224∙∙∙∙∙∙∙∙v7∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙422x4|")
                    Add("|x4yyy∙∙∙∙∙∙∙∙v=7=7#∙∙∙∙∙∙∙∙∙∙∙∙∙∙yyyx4|")
                    Add("|x4224∙∙∙∙∙∙∙∙>>>>>7∙∙∙∙∙∙∙∙∙∙∙∙∙∙422x4|")
                    Add("|x4yyyy∙∙∙∙∙∙∙∙∙&∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙yyyyx4|")
                    Add("|x42224∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙4222x4|")
                    Add("|x4yyyyy∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙yyyyyx4|")
                    Add("|x422224∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙42222x4|")
                    Add("|x4yyyyyy∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙yyyyyyx4|")
                    Add("|x4222224∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙422222x4|")
                    Add("|x4x4x4x4x4x4x4x4x4x4x4x4x4x4x4x4x4x4x4|")
                    Add("+--------------------------------------+")
                Case "A3"
                    Add("+--------------------------------------+")
                    Add("|v∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙|")
                    Add("|v∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙o∙|")
                    Add("|v∙∙∙∙∙∙=1=1=1=1=1=1=1=1=1=1=1=1=1=1#∙∙|")
                    Add("|v∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙1∙∙|")
                    Add("|v§∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙#∙∙|")
                    Add("|v∙∙∙∙∙∙=1=1=1=1=1=1=1∙∙∙yx8x8x8x8∙∙1∙∙|")
                    Add("|v∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙8yx7x7x7y∙∙#∙∙|")
                    Add("|v∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙y7x2∙x2y8∙∙1∙∙|")
                    Add("|v∙∙∙∙∙∙=1=1=1=1=1=1=1#∙∙8x7x7x77y∙∙#∙∙|")
                    Add("|v∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙1∙∙x8x8x8x88∙∙1∙∙|")
                    Add("|v∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙#∙∙∙∙∙∙∙∙∙∙∙∙∙#∙∙|")
                    Add("|=1=1=1=1=1=1=1=1=1#∙∙1∙∙∙∙∙∙∙∙∙∙∙∙∙1∙∙|")
                    Add("|∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙1∙∙=1=1=1=1#∙∙#∙∙#∙∙|")
                    Add("|∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙#T2∙∙∙∙∙∙∙∙1∙∙1∙∙1∙∙|")
                    Add("|x5x5x5x5x5x5x5x5∙∙1tt∙∙∙∙∙∙∙∙#∙∙#∙∙#∙∙|")
                    Add("|∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙y∙∙=1=1=1=1#∙∙1∙∙1∙∙1∙∙|")
                    Add("|∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙5∙∙∙∙∙∙∙∙∙∙1∙∙∙∙∙∙∙∙∙∙∙|")
                    Add("|x6x6x6x6x6x6y∙∙y∙∙∙∙∙∙∙∙∙∙#∙∙∙∙∙∙∙∙∙∙∙|")
                    Add("|∙∙∙∙∙∙∙∙∙∙T26∙∙5x5x5x5x5∙∙1∙∙∙∙∙∙∙∙∙∙∙|")
                    Add("|∙∙∙∙∙∙∙∙∙∙tty∙∙∙∙∙∙∙∙∙∙y∙∙#∙∙∙∙∙∙∙∙∙∙∙|")
                    Add("|x3x3x3x3x3∙∙6∙∙∙∙∙∙∙∙∙∙5∙∙1∙∙∙∙∙∙∙∙∙∙∙|")
                    Add("|∙∙∙∙∙∙∙∙∙y∙∙x6x6x6x6y∙∙y∙∙#∙∙∙∙∙&∙∙∙∙∙|")
                    Add("|∙∙∙∙∙∙∙∙∙3∙∙∙∙∙∙∙∙∙∙6∙∙5∙∙1>>>>>>>>>>>|")
                    Add("+--------------------------------------+")
                Case "A4"
                    Add("+--------------------------------------+")
                    Add("|yyyyyyyx6yyyyyy#vyyyyyyyyyyyyyyyyyyyx6|")
                    Add("|6666666T66666667v8888888888888888888x6|")
                    Add("|x8∙∙∙∙∙tt∙∙∙∙∙∙#v∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙x6|")
                    Add("|x8∙∙∙∙∙∙∙∙∙∙∙∙∙7v∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙x6|")
                    Add("|x8∙∙∙∙∙∙∙∙∙∙∙∙∙#v∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙T6y|")
                    Add("|x8∙∙∙∙∙∙∙∙∙∙∙∙∙7v§∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙tt6|")
                    Add("|x8∙∙∙∙∙∙∙∙∙∙∙∙∙#v∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙x6|")
                    Add("|x8∙∙∙∙∙∙∙∙∙∙∙∙∙7v∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙x6|")
                    Add("|x8∙∙∙∙∙∙∙∙∙∙∙∙∙#v∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙x6|")
                    Add("|x8∙∙∙∙∙∙∙%∙∙∙∙∙7v∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙x6|")
                    Add("|=7>>>>>=7>>>>>=7=7=7=7=7=7=7=7=7=7=7=7|")
                    Add("|=7=7=7=7=7=7=7=7=7=7=7#>>>>>>=7>>>>>=7|")
                    Add("|x6∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙v7∙∙∙∙∙∙&∙∙∙∙∙∙x8|")
                    Add("|x6∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙v#∙∙∙∙∙∙∙∙∙∙∙∙∙x8|")
                    Add("|x6∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙v7∙∙∙∙∙∙∙∙∙∙∙∙∙x8|")
                    Add("|x6∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙v#∙∙∙∙∙∙∙∙∙∙∙∙∙x8|")
                    Add("|yT6∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙§v7∙∙∙∙∙∙∙∙∙∙∙∙∙x8|")
                    Add("|6tt∙∙∙∙o∙∙∙∙∙∙∙∙∙∙∙∙∙v#∙∙∙∙∙∙∙∙∙∙∙∙∙x8|")
                    Add("|x6∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙v7∙∙∙∙∙∙∙∙∙∙∙∙∙x8|")
                    Add("|x6∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙v#∙∙∙∙∙∙∙∙∙∙∙∙∙x8|")
                    Add("|x6∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙v7∙∙∙∙∙∙T6∙∙∙∙∙x8|")
                    Add("|x6yyyyyyyyyyyyyyyyyyyv#yyyyyyttyyyyyyy|")
                    Add("|x68888888888888888888v7666666x66666666|")
                    Add("+--------------------------------------+")
                Case "B1"
                    ' Column 0 here shows how vertical runs split. The '+' of row 0 and the '|' of
                    ' rows 1–5 form a wall from rows 0 to 5, the 'v' of rows 6–17 a trap, and the
                    ' '|' of rows 18–23 with the closing '+' a wall from rows 18 to 24. 'G6' over
                    ' 'gg' is a 2×2 turning glass of colour 6.
                    Add("+--------------------------------------+")
                    Add("|∙∙y∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙y∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙y∙∙|")
                    Add("|∙∙6∙∙y∙∙∙∙∙∙∙∙y∙∙∙2∙∙y∙∙∙∙y∙∙∙∙∙y∙∙6∙∙|")
                    Add("|∙∙∙∙∙6∙∙∙∙∙y∙∙6∙∙∙y∙∙6∙∙∙∙6∙y∙∙∙6∙∙∙∙∙|")
                    Add("|∙∙∙∙∙∙∙∙y∙∙6∙∙∙∙∙∙2∙∙∙∙y∙∙∙∙6∙∙∙∙∙∙∙∙∙|")
                    Add("|x2x2x2∙∙6∙∙∙∙∙∙y∙∙y∙∙∙∙6∙∙∙∙∙∙∙∙x2x2x2|")
                    Add("v∙∙∙∙∙y∙∙∙∙∙∙∙∙∙6∙∙2∙∙∙∙∙∙∙∙∙∙y∙∙y∙∙∙∙∙v")
                    Add("v∙∙∙∙∙2∙∙∙∙∙∙y∙∙∙∙∙y∙∙∙∙∙∙∙∙∙∙6∙∙2∙∙∙∙∙v")
                    Add("v∙∙∙∙∙y∙∙∙∙∙∙6∙∙∙G62G6∙∙∙y∙∙∙∙∙∙∙y∙∙∙∙∙v")
                    Add("v∙∙∙∙∙2∙∙∙∙∙∙∙∙∙∙ggygg∙∙∙6∙∙∙y∙∙∙2∙∙∙∙∙v")
                    Add("v∙∙∙∙∙y∙∙∙y∙∙∙∙G6G62G6G6∙∙∙∙∙6∙∙∙y∙∙∙∙∙v")
                    Add("v∙∙∙G62∙∙∙6∙∙∙∙ggggogggg∙∙∙∙∙∙∙∙∙2G6∙∙∙v")
                    Add("v§∙∙ggy∙y∙∙∙∙y∙G6G6yG6G6∙∙y∙∙∙∙∙∙ygg∙∙$v")
                    Add("v∙∙∙∙∙2∙6∙∙∙∙6∙gggg2gggg∙∙6∙∙∙∙y∙2∙∙∙∙∙v")
                    Add("v∙∙∙∙∙y∙∙∙∙∙∙∙∙∙∙G6yG6∙∙∙∙∙∙∙∙∙6∙y∙∙∙∙∙v")
                    Add("v∙∙∙∙∙2∙∙∙∙y∙∙∙∙∙gg2gg∙y∙∙∙∙∙∙∙∙∙2∙∙∙∙∙v")
                    Add("v∙∙∙∙∙y∙∙∙∙6∙∙∙∙∙∙∙y∙∙∙6∙∙∙∙y∙∙∙∙y∙∙∙∙∙v")
                    Add("v∙∙∙∙∙2∙∙∙∙∙∙∙∙∙∙∙∙2∙∙∙∙∙∙∙∙6∙∙∙∙2∙∙∙∙∙v")
                    Add("|x2x2x2∙∙∙∙∙∙∙y∙∙∙∙y∙∙∙∙y∙∙∙∙∙∙∙∙x2x2x2|")
                    Add("|∙∙∙∙∙∙∙∙y∙∙∙∙6∙∙∙∙2∙∙∙∙6∙∙∙∙∙y∙∙∙∙∙∙∙∙|")
                    Add("|∙∙y∙∙∙∙∙6∙∙∙∙∙∙∙∙∙y∙y∙∙∙∙∙∙∙∙6∙∙∙∙∙∙∙∙|")
                    Add("|∙∙6∙∙∙∙∙∙∙y∙∙∙∙y∙∙2∙6∙∙∙∙y∙∙∙∙∙∙∙∙∙∙y∙|")
                    Add("|∙∙∙∙∙∙∙y∙∙6∙∙∙∙6∙∙y∙∙∙∙∙∙6∙∙y∙∙∙y∙∙∙6∙|")
                    Add("|∙∙∙∙∙∙∙6∙∙∙∙∙∙∙∙∙∙2∙∙∙∙∙∙∙∙∙6∙∙∙6∙∙∙∙∙|")
                    Add("+--------------------------------------+")
                Case "B2"
                    Add("+--------------------------------------+")
                    Add("|∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙v")
                    Add("|∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙v")
                    Add("|∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙v")
                    Add("|∙∙∙∙∙x6∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙v")
                    Add("|∙∙∙∙x6x6∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙v")
                    Add("|∙∙∙x6=6x6∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙v")
                    Add("|∙∙∙∙x6x6∙∙∙x4∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙§v")
                    Add("|∙∙∙∙∙x6∙∙∙x4x4∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙v")
                    Add("|∙∙∙∙∙∙∙∙∙x4=4x4∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙v")
                    Add("|∙∙∙∙∙x7∙∙∙x4x4∙∙∙x3∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙v")
                    Add("|∙∙∙∙x7x7∙∙∙x4∙∙∙x3x3∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙v")
                    Add("|∙∙∙x7=7x7∙∙∙∙∙∙x3=3x3∙∙∙∙o∙∙∙∙∙∙∙∙∙∙∙∙v")
                    Add("|∙∙∙∙x7x7∙∙∙x5∙∙∙x3x3∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙v")
                    Add("|∙∙∙∙∙x7∙∙∙x5x5∙∙∙x3∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙v")
                    Add("|∙∙∙∙∙∙∙∙∙x5=5x5∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙v")
                    Add("|∙∙∙∙∙x8∙∙∙x5x5∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙v")
                    Add("|∙∙∙∙x8x8∙∙∙x5∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙$∙v")
                    Add("|∙∙∙x8=8x8∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙v")
                    Add("|∙∙∙∙x8x8∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙v")
                    Add("|∙∙∙∙∙x8∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙v")
                    Add("|∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙v")
                    Add("|∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙v")
                    Add("|∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙v")
                    Add("+--------------------------------------+")
                Case "B3"
                    Add("+--------------------------------------+")
                    Add("v∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙x8x5x3X2X2x3x5x8∙∙|")
                    Add("v∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙x8x5x3X2x3x5x8∙∙∙|")
                    Add("v∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙x8x5x3x3x5x8∙∙∙∙|")
                    Add("v∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙x8x5x3x5x8∙∙∙∙y|")
                    Add("v§∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙T3∙∙∙∙x8x5x5x8∙∙∙∙y8|")
                    Add("v∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙tt∙∙∙∙∙x8x5x8∙∙∙∙y8y|")
                    Add("v∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙x8x8∙∙∙∙y8y5|")
                    Add("v∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙T3∙G5∙T3∙∙∙∙x8∙∙∙∙y8y5y|")
                    Add("v∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙tt∙gg∙tt∙∙∙∙∙∙∙∙∙y8y5y3|")
                    Add("v∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙y8y5y3Y|")
                    Add("v∙∙∙∙∙∙∙∙∙∙∙∙T3∙G5∙=8∙G5∙T3∙∙∙∙y8y5y3Y2|")
                    Add("v∙∙∙∙∙∙∙∙o∙∙∙tt∙gg∙=8∙gg∙tt∙∙∙∙8y5y3y2Y|")
                    Add("v∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙8y5y3y2|")
                    Add("v∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙T3∙G5∙T3∙∙∙∙∙∙∙∙∙8y5y3y|")
                    Add("v∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙tt∙gg∙tt∙∙∙∙x8∙∙∙∙8y5y3|")
                    Add("v∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙x8x8∙∙∙∙8y5y|")
                    Add("v∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙T3∙∙∙∙∙x8x5x8∙∙∙∙8y5|")
                    Add("v$∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙tt∙∙∙∙x8x5x5x8∙∙∙∙8y|")
                    Add("v∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙x8x5x3x5x8∙∙∙∙8|")
                    Add("v∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙x8x5x3x3x5x8∙∙∙∙|")
                    Add("v∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙x8x5x3X2x3x5x8∙∙∙|")
                    Add("v∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙x8x5x3X2X2x3x5x8∙∙|")
                    Add("v∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙x8x5x3X2X1X2x3x5x8∙|")
                    Add("+--------------------------------------+")
                Case "B4"
                    Add("+--------------------------------------+")
                    Add("|>>>>>>>>>>>>>>>>>>=7>>>>>>>>>>>>>>>>>>|")
                    Add("|∙∙∙∙∙∙∙%∙∙∙∙∙∙∙∙=7=7=7∙∙∙∙∙&∙∙∙∙∙∙∙∙∙∙|")
                    Add("|∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙o∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙|")
                    Add("|∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙|")
                    Add("|∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙|")
                    Add("|∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙|")
                    Add("|∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙|")
                    Add("|∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙|")
                    Add("|∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙|")
                    Add("|∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙|")
                    Add("|∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙x5∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙|")
                    Add("|X5X5X5X5X5X5X5X5∙x5x5∙X5X5X5X5X5X5X5X5|")
                    Add("|yG5G5G5G5G5G5G5yG5G5G5yG5G5G5G5G5G5G5y|")
                    Add("|5gggggggggggggg5gggggg5gggggggggggggg5|")
                    Add("|x5x5x5x5x5x5x5x5x5x5x5x5x5x5x5x5x5x5x5|")
                    Add("|yG4G4G4G4G4G4yG4G4G4G4G4yG4G4G4G4G4G4y|")
                    Add("|4gggggggggggg4gggggggggg4gggggggggggg4|")
                    Add("|x4x4x4x4x4x4x4x4x4x4x4x4x4x4x4x4x4x4x4|")
                    Add("|yG2G2G2G2G2yG2G2G2G2G2G2G2yG2G2G2G2G2y|")
                    Add("|2gggggggggg2gggggggggggggg2gggggggggg2|")
                    Add("|x2x2x2x2x2x2x2x2x2x2x2x2x2x2x2x2x2x2x2|")
                    Add("|yG7G7G7G7yG7G7G7G7G7G7G7G7G7yG7G7G7G7y|")
                    Add("|7gggggggg7gggggggggggggggggg7gggggggg7|")
                    Add("+--------------------------------------+")
                Case "C1"
                    Add("+--------------------------------------+")
                    Add("|∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙|")
                    Add("|yyyyyY∙∙∙∙∙∙∙∙∙∙∙∙∙o∙∙∙∙∙∙∙∙∙∙∙∙Yyyyyy|")
                    Add("|667755∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙557766|")
                    Add("|yyyyyY∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙Yyyyyy|")
                    Add("|627255∙∙∙∙∙∙∙∙∙∙∙∙=5∙∙∙∙∙∙∙∙∙∙∙∙552726|")
                    Add("|yyyyyy∙∙∙∙∙∙∙∙∙∙∙∙vv∙∙∙∙∙∙∙∙∙∙∙∙yyyyyy|")
                    Add("|667755∙∙∙∙∙∙∙∙∙∙∙∙vv∙∙∙∙∙∙∙∙∙∙∙∙557766|")
                    Add("|yyyyyY∙∙∙∙∙∙∙∙∙∙∙∙vv∙∙∙∙∙∙∙∙∙∙∙∙Yyyyyy|")
                    Add("|627255∙∙∙∙∙∙∙∙∙∙∙∙vv∙∙∙∙∙∙∙∙∙∙∙∙552726|")
                    Add("|yyyyyy∙∙∙∙∙∙∙∙∙∙∙∙vv∙∙∙∙∙∙∙∙∙∙∙∙yyyyyy|")
                    Add("|667755∙∙∙∙∙∙∙∙∙∙∙∙vv∙∙∙∙∙∙∙∙∙∙∙∙557766|")
                    Add("|∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙§vv$∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙|")
                    Add("|yyyyyy∙∙∙∙∙∙∙∙∙∙∙∙vv∙∙∙∙∙∙∙∙∙∙∙∙yyyyyy|")
                    Add("|667755∙∙∙∙∙∙∙∙∙∙∙∙vv∙∙∙∙∙∙∙∙∙∙∙∙557766|")
                    Add("|yyyyyY∙∙∙∙∙∙∙∙∙∙∙∙vv∙∙∙∙∙∙∙∙∙∙∙∙Yyyyyy|")
                    Add("|627255∙∙∙∙∙∙∙∙∙∙∙∙vv∙∙∙∙∙∙∙∙∙∙∙∙552726|")
                    Add("|yyyyyy∙∙∙∙∙∙∙∙∙∙∙∙vv∙∙∙∙∙∙∙∙∙∙∙∙yyyyyy|")
                    Add("|667755∙∙∙∙∙∙∙∙∙∙∙∙=5∙∙∙∙∙∙∙∙∙∙∙∙557766|")
                    Add("|yyyyyY∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙Yyyyyy|")
                    Add("|627255∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙552726|")
                    Add("|yyyyyY∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙Yyyyyy|")
                    Add("|667755∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙557766|")
                    Add("|∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙|")
                    Add("+--------------------------------------+")
                Case "C2"
                    ' 'M2' over two rows of 'mmm' is a 3×3 monster of colour 2, stored as a hard
                    ' brick. The 'oo' gives two ball start cells, so every round on this field
                    ' begins with two balls.
                    Add("+--------------------------------------+")
                    Add("|x3x3x3x3x3x3x3x3x3x3x3x3x3x3x3x3x3x3x3|")
                    Add("|x3x3x3x3x3x3x3x3x3x3x3x3x3x3x3x3x3x3x3|")
                    Add("|x3∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙x3|")
                    Add("|x3∙x7x7x7x7x7x7x7x7x7x7x7x7x7x7x7x7∙x3|")
                    Add("|x3∙x7∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙x7∙x3|")
                    Add("|x3∙x7∙X1X2X3X4X5X6X7X6X5X4X3X2X2∙x7∙x3|")
                    Add("|x3∙x7∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙x7∙x3|")
                    Add("|x3∙x7x7x7x7x7x7x7x7x7x7x7x7x7x7x7x7∙x3|")
                    Add("|x3∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙x3|")
                    Add("|x3x3x3x3x3x3x3x3x3x3x3x3x3x3x3x3x3x3x3|")
                    Add("|x3x3x3=3=3=3=3x3x3=3x3x3=3=3=3=3x3x3x3|")
                    Add("|∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙|")
                    Add("|∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙|")
                    Add("|M2m∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙M2m|")
                    Add("|mmm∙∙∙∙∙∙∙∙∙∙∙∙∙#∙oo∙#∙∙∙∙∙∙∙∙∙∙∙∙∙mmm|")
                    Add("|mmm∙∙∙∙∙∙∙∙∙∙∙∙∙2∙∙∙∙2∙∙∙∙∙∙∙∙∙∙∙∙∙mmm|")
                    Add("|∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙=2=2=2∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙|")
                    Add("|∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙|")
                    Add("|∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙|")
                    Add("|∙∙∙∙∙∙∙∙∙%∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙|")
                    Add("|∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙&∙∙∙∙∙∙∙∙∙∙|")
                    Add("|∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙|")
                    Add("|>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>|")
                    Add("+--------------------------------------+")
                Case "C3"
                    Add("+--------------------------------------+")
                    Add("|∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙|")
                    Add("|∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙|")
                    Add("|∙∙∙x4∙∙∙x4∙∙∙∙∙∙∙x2∙∙∙∙∙∙∙∙∙x3x3∙∙∙∙∙∙|")
                    Add("|∙∙∙∙x4∙x4∙∙∙∙∙∙∙x2x2∙∙∙∙∙x3x3x3x3x3∙∙∙|")
                    Add("|∙∙∙x4yyyx4∙∙∙∙∙x2x2x2∙∙∙yx3x3x3x3x3y∙∙|")
                    Add("|∙∙yy∙444∙yy∙∙∙x2∙x2∙x2∙∙3x3∙∙x3∙∙x33∙∙|")
                    Add("|∙y44yyyyy44y∙∙=2x2x2=2∙∙∙∙x3yx3yx3∙∙∙∙|")
                    Add("|∙4∙y44444y∙4∙∙#∙∙=2∙∙#∙∙∙∙x33∙∙3x3∙∙∙∙|")
                    Add("|∙∙∙4∙∙∙∙∙4∙∙∙∙2∙∙∙o∙∙2∙∙∙x3∙∙x3∙∙x3∙∙∙|")
                    Add("|∙∙∙∙x4∙x4∙∙∙∙∙∙=2∙∙=2∙∙∙∙∙x3∙∙∙∙x3∙∙∙∙|")
                    Add("|∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙|")
                    Add("|∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙|")
                    Add("|∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙|")
                    Add("|∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙|")
                    Add("|∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙|")
                    Add("|∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙|")
                    Add("|∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙|")
                    Add("|∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙|")
                    Add("|∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙|")
                    Add("|∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙|")
                    Add("|∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙&∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙|")
                    Add("|∙∙∙∙∙∙%∙∙∙∙∙∙∙∙∙∙=2∙∙∙∙∙∙∙∙∙%∙∙∙∙∙∙∙∙∙|")
                    Add("|>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>|")
                    Add("+--------------------------------------+")
                Case "C4"
                    Add("+--------------------------------------+")
                    Add("|v∙∙∙∙∙∙∙∙∙∙∙∙Yyyyyyyyy∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙v|")
                    Add("|v∙∙∙∙∙∙∙∙∙∙∙∙577777777∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙v|")
                    Add("|v∙∙∙∙∙∙∙∙∙∙∙∙Yyyyyyyy∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙v|")
                    Add("|v∙∙∙∙∙∙∙∙∙∙∙∙57777777∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙v|")
                    Add("|v∙∙∙∙∙∙∙∙∙∙∙∙Yyyyyyy∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙v|")
                    Add("|v∙∙∙∙∙∙∙∙∙∙∙∙5777777∙∙∙Y∙∙∙∙∙∙∙∙∙∙∙∙∙v|")
                    Add("|v∙∙∙∙∙∙∙∙∙∙∙∙Yyyyyy∙∙∙∙5∙∙∙∙∙∙∙∙∙∙∙∙∙v|")
                    Add("|v∙∙∙∙∙∙∙∙∙∙∙∙577777∙∙∙yY∙∙∙∙∙∙∙∙∙∙∙∙∙v|")
                    Add("|v∙∙∙∙∙∙∙∙∙∙∙∙Yyyyy∙∙∙∙75∙∙∙∙∙∙∙∙∙∙∙∙∙v|")
                    Add("|v∙∙∙∙∙∙∙∙∙∙∙∙57777∙∙∙yyY∙∙∙∙∙∙∙∙∙∙∙∙∙v|")
                    Add("|v∙∙∙∙∙∙∙∙∙∙∙∙Yyyy∙∙∙∙775∙∙∙∙∙∙∙∙∙∙∙∙∙v|")
                    Add("|v§∙∙∙∙∙∙∙∙∙o∙5777∙∙∙yyyY∙∙∙∙∙∙∙∙∙∙∙∙$v|")
                    Add("|v∙∙∙∙∙∙∙∙∙∙∙∙Yyy∙∙∙∙7775∙∙∙∙∙∙∙∙∙∙∙∙∙v|")
                    Add("|v∙∙∙∙∙∙∙∙∙∙∙∙577∙∙∙yyyyY∙∙∙∙∙∙∙∙∙∙∙∙∙v|")
                    Add("|v∙∙∙∙∙∙∙∙∙∙∙∙Yy∙∙∙∙77775∙∙∙∙∙∙∙∙∙∙∙∙∙v|")
                    Add("|v∙∙∙∙∙∙∙∙∙∙∙∙57∙∙∙yyyyyY∙∙∙∙∙∙∙∙∙∙∙∙∙v|")
                    Add("|v∙∙∙∙∙∙∙∙∙∙∙∙Y∙∙∙∙777775∙∙∙∙∙∙∙∙∙∙∙∙∙v|")
                    Add("|v∙∙∙∙∙∙∙∙∙∙∙∙5∙∙∙yyyyyyY∙∙∙∙∙∙∙∙∙∙∙∙∙v|")
                    Add("|v∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙7777775∙∙∙∙∙∙∙∙∙∙∙∙∙v|")
                    Add("|v∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙yyyyyyyY∙∙∙∙∙∙∙∙∙∙∙∙∙v|")
                    Add("|v∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙77777775∙∙∙∙∙∙∙∙∙∙∙∙∙v|")
                    Add("|v∙∙∙∙∙∙∙∙∙∙∙∙∙∙yyyyyyyyY∙∙∙∙∙∙∙∙∙∙∙∙∙v|")
                    Add("|v∙∙∙∙∙∙∙∙∙∙∙∙∙∙777777775∙∙∙∙∙∙∙∙∙∙∙∙∙v|")
                    Add("+--------------------------------------+")
                Case "D1"
                    ' The '>' run inside the top border splits that row into three horizontal
                    ' items: wall 0–13, trap 14–24 and wall 25–39. The bottom row is split the
                    ' same way.
                    Add("+------------->>>>>>>>>>>--------------+")
                    Add("|∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙%∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙|")
                    Add("|∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙|")
                    Add("|∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙|")
                    Add("|∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙|")
                    Add("|∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙x6x6x6∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙|")
                    Add("|∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙y∙∙∙∙y∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙|")
                    Add("v∙∙∙∙∙∙∙∙x3x3x3x36x3x36x3x3x3x3∙∙∙∙∙∙∙∙v")
                    Add("v∙∙∙∙∙∙∙∙yG1∙∙∙∙∙y∙∙∙∙y∙∙∙∙∙G1y∙∙∙∙∙∙∙∙v")
                    Add("v∙∙∙∙∙∙∙∙3gg∙∙∙∙∙6∙X2∙6∙∙∙∙∙gg3∙∙∙∙∙∙∙∙v")
                    Add("v∙∙∙∙∙∙∙∙y∙∙x6x6x6X2X2x6x6x6∙∙y∙∙∙∙∙∙∙∙v")
                    Add("v∙∙∙∙∙∙∙∙3∙∙M6m∙∙X2x2X2∙∙M6m∙∙3∙∙∙∙∙∙∙∙v")
                    Add("v§∙∙∙∙∙o∙∙∙∙mmm∙X2x2x2X2∙mmm∙∙∙∙∙∙∙∙∙∙$v")
                    Add("v∙∙∙∙∙∙∙∙y∙∙mmm∙∙X2x2X2∙∙mmm∙∙y∙∙∙∙∙∙∙∙v")
                    Add("v∙∙∙∙∙∙∙∙3∙∙x6x6x6X2X2x6x6x6∙∙3∙∙∙∙∙∙∙∙v")
                    Add("v∙∙∙∙∙∙∙∙yG1∙∙∙∙∙y∙X2∙y∙∙∙∙∙G1y∙∙∙∙∙∙∙∙v")
                    Add("v∙∙∙∙∙∙∙∙3gg∙∙∙∙∙6∙∙∙∙6∙∙∙∙∙gg3∙∙∙∙∙∙∙∙v")
                    Add("v∙∙∙∙∙∙∙∙x3x3x3x3yx3x3yx3x3x3x3∙∙∙∙∙∙∙∙v")
                    Add("|∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙6∙∙∙∙6∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙|")
                    Add("|∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙x6x6x6∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙|")
                    Add("|∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙|")
                    Add("|∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙|")
                    Add("|∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙|")
                    Add("|∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙&∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙|")
                    Add("+------------->>>>>>>>>>>--------------+")
                Case "D2"
                    Add("+--------------------------------------+")
                    Add("|∙∙∙∙∙∙∙o∙∙∙∙∙∙∙∙∙∙∙M5mx2x2x2x2x2x2x2x2|")
                    Add("|∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙mmmx2x2x2x2x2x2x2x2|")
                    Add("|∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙mmmx2x2x2x2x2x2x2x2|")
                    Add("|∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙#∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙|")
                    Add("|∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙5∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙|")
                    Add("|∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙#∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙|")
                    Add("|∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙5∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙|")
                    Add("|∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙y∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙|")
                    Add("|∙∙∙∙∙∙∙%∙∙∙∙∙∙∙∙∙∙∙∙5∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙|")
                    Add("|=8>>>>>>>>>>>>#∙∙∙=8=8=8>>>>>>>>>>>>=8|")
                    Add("|=8=8=8=8=8=8=88∙∙∙∙∙∙∙∙#=8=8=8=8=8=8=8|")
                    Add("|=8=8=8=8=8=8=8#∙∙∙x2∙∙∙8=8=8=8=8=8=8=8|")
                    Add("|=8=8=8=8=8=8=88∙∙∙∙∙∙∙∙#=8=8=8=8=8=8=8|")
                    Add("|=8>>>>>>>>>>>>=8=8=8∙∙∙8>>>>>>>>>>>>=8|")
                    Add("|∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙y∙∙∙∙∙∙∙∙∙∙∙∙&∙∙∙∙∙∙∙|")
                    Add("|∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙5∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙|")
                    Add("|∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙#∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙|")
                    Add("|∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙5∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙|")
                    Add("|∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙#∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙|")
                    Add("|∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙5∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙|")
                    Add("|x2x2x2x2x2x2x2x2M5m∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙|")
                    Add("|x2x2x2x2x2x2x2x2mmm∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙|")
                    Add("|x2x2x2x2x2x2x2x2mmm∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙|")
                    Add("+--------------------------------------+")
                Case "D3"
                    Add("+--------------------------------------+")
                    Add("|∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙|")
                    Add("|∙∙∙yx7x7x7x7x7x7x7=2x7x7x7x7x7x7x7y∙∙∙|")
                    Add("|∙∙y7#=2=2x2∙∙∙∙∙∙∙vv∙∙∙∙∙∙∙x2=2=2#7y∙∙|")
                    Add("|∙∙7#2x4x4x4∙∙∙∙∙∙∙vv∙∙∙∙∙∙∙x4x4x42#7∙∙|")
                    Add("|∙∙y2y∙∙∙∙∙y∙∙∙∙∙∙∙vv∙∙∙∙∙∙∙y∙∙∙∙∙y2y∙∙|")
                    Add("|∙∙7#4∙T7∙∙4o∙∙∙∙∙§vv$∙∙∙∙∙∙4∙∙T7∙4#7∙∙|")
                    Add("|∙∙y2y∙tt∙∙y∙∙∙∙∙∙∙vv∙∙∙∙∙∙∙y∙∙tt∙y2y∙∙|")
                    Add("|∙∙7#4∙∙∙∙∙4∙∙∙∙∙∙∙vv∙∙∙∙∙∙∙4∙∙∙∙∙4#7∙∙|")
                    Add("|∙∙y2#x4x4x4∙∙∙∙∙∙∙vv∙∙∙∙∙∙∙x4x4x4#2y∙∙|")
                    Add("|∙∙7y2=2=2x2∙∙∙∙∙y=2=2y∙∙∙∙∙x2=2=22y7∙∙|")
                    Add("|∙∙∙7x7x7x7x7x7x77∙∙∙∙7x7x7x7x7x7x77∙∙∙|")
                    Add("|∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙|")
                    Add("|∙∙∙yx7x7x7x7x7x7y∙∙∙∙yx7x7x7x7x7x7y∙∙∙|")
                    Add("|∙∙y7#=2=2x2∙∙∙∙∙7=2=27∙∙∙∙∙x2=2=2#7y∙∙|")
                    Add("|∙∙7#2x4x4x4∙∙∙∙∙∙∙vv∙∙∙∙∙∙∙x4x4x42#7∙∙|")
                    Add("|∙∙y2y∙∙∙∙∙y∙∙∙∙∙∙∙vv∙∙∙∙∙∙∙y∙∙∙∙∙y2y∙∙|")
                    Add("|∙∙7#4∙T7∙∙4∙∙∙∙∙∙∙vv∙∙∙∙∙∙∙4∙∙T7∙4#7∙∙|")
                    Add("|∙∙y2y∙tt∙∙y∙∙∙∙∙∙$vv§∙∙∙∙∙∙y∙∙tt∙y2y∙∙|")
                    Add("|∙∙7#4∙∙∙∙∙4∙∙∙∙∙∙∙vv∙∙∙∙∙∙∙4∙∙∙∙∙4#7∙∙|")
                    Add("|∙∙y2#x4x4x4∙∙∙∙∙∙∙vv∙∙∙∙∙∙∙x4x4x4#2y∙∙|")
                    Add("|∙∙7y2=2=2x2∙∙∙∙∙∙∙vv∙∙∙∙∙∙∙x2=2=22y7∙∙|")
                    Add("|∙∙∙7x7x7x7x7x7x7x7=2x7x7x7x7x7x7x77∙∙∙|")
                    Add("|∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙|")
                    Add("+--------------------------------------+")
                Case "D4"
                    Add("+--------------------------------------+")
                    Add("|#=8=8=8=8=8#=8>>>>>>>>=8#=8=8=8=8=8=8#|")
                    Add("|8∙∙∙∙∙∙∙∙x68∙∙∙∙∙∙%∙∙∙∙∙8∙∙∙∙∙∙∙∙∙∙∙∙8|")
                    Add("|v∙∙∙∙∙∙∙∙x6#∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙v|")
                    Add("|v∙∙∙∙∙∙∙∙x68∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙v|")
                    Add("|v∙∙∙∙∙∙∙∙x6#∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙v|")
                    Add("|v§∙∙∙∙∙∙∙x68∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙$v|")
                    Add("|v∙∙∙∙∙∙∙∙x6#∙∙∙∙∙∙∙∙∙∙∙∙#x6∙∙∙∙∙∙∙∙∙∙v|")
                    Add("|v∙∙∙∙∙∙∙∙x68∙∙∙∙∙∙∙∙∙∙∙∙8x6∙∙∙∙∙∙∙∙∙∙v|")
                    Add("|#∙∙∙∙∙∙∙∙x6#∙∙∙∙∙∙yyyyyy#x6∙∙∙∙∙∙∙∙∙∙v|")
                    Add("|8∙∙∙∙∙∙∙∙x68∙∙∙∙∙∙6666668x6∙∙∙∙∙∙∙∙∙∙v|")
                    Add("|=8=8∙∙∙∙=8=8yy∙o∙∙=8=8=8=8=8∙∙∙∙∙∙∙∙∙v|")
                    Add("|#yyy∙∙∙∙yyy#66∙∙∙∙∙∙∙∙#x6∙∙∙∙∙∙∙∙∙∙∙∙#|")
                    Add("|8666∙∙∙∙6668=8∙∙∙∙∙∙∙∙8x6∙∙∙∙∙∙∙∙∙∙∙∙8|")
                    Add("|#∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙#x6∙∙∙∙∙∙∙=8=8=8|")
                    Add("|8∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙8=8∙∙∙∙∙∙∙yyyyy#|")
                    Add("|#∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙v#∙∙∙∙∙∙∙666668|")
                    Add("|8∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙∙v8∙∙∙∙∙∙∙∙∙∙∙∙#|")
                    Add("|#∙∙∙∙∙∙∙∙∙∙#x6∙∙∙∙∙∙∙∙∙v#∙∙∙∙∙∙∙∙∙∙∙∙8|")
                    Add("|8∙∙∙∙∙∙∙∙∙∙8x6∙∙∙∙∙∙∙∙$v8∙∙∙∙∙∙∙∙∙∙∙∙#|")
                    Add("|#∙∙∙∙∙∙∙∙∙∙#x6∙∙∙∙∙∙∙∙∙v#∙∙∙∙∙∙∙∙∙∙∙∙8|")
                    Add("|8∙∙∙∙∙∙∙∙∙∙8x6∙∙∙∙∙∙∙∙∙v8∙∙∙∙∙∙∙∙∙∙∙∙#|")
                    Add("|#∙∙∙∙∙&∙∙∙∙#x6∙∙∙∙∙∙∙∙∙v#∙∙∙∙∙%∙∙∙∙∙∙8|")
                    Add("|8=8>>>>>>=88=8=8=8=8=8=88=8>>>>>>>>>=8|")
                    Add("+--------------------------------------+")
            End Select
            ReadField()
            SetPhotoPos()
        End Sub

        ''' <summary>
        ''' Resets the photo position count to zero; entries are added through AddPhotoPos.
        ''' </summary>
        Friend Sub SetPhotoPos()
            'Define manually!
            mintNPhotoPos = 0
        End Sub

        ''' <summary>
        ''' Same grow-by-one append as the other Add helpers.
        ''' </summary>
        Private Sub AddPhotoPos(ByVal vNewPhotoPos As clsPhotoPos)
            ReDim Preserve mPhotoPos(mintNPhotoPos)
            mPhotoPos(mintNPhotoPos) = vNewPhotoPos
            mintNPhotoPos = mintNPhotoPos + 1
        End Sub

        ''' <summary>
        ''' Derives every object from mchrField in two passes. The row pass walks each row left to
        ''' right, remembering the character that opened the current run (chrLast) and where it
        ''' began (intLast). A run ends when a different character appears. Two-character items such
        ''' as 'x3' complete on the character after their letter, which becomes their colour. The
        ''' column pass does the same top to bottom for the Y characters.
        ''' </summary>
        Private Sub ReadField()
            Dim x As Integer
            Dim y As Integer
            Dim sbError As StringBuilder
            Dim chrLast As Char
            Dim chr As Char
            Dim blnWallCompleted As Boolean
            Dim intLast As Integer
            Dim intPlayer As Integer
            Dim blnFieldCompleted As Boolean

            sbError = New StringBuilder
            mintNBallStart = 0
            ' Reading a map always puts the field into ReadyToStart.
            meintState = menuState.ReadyToStart
            ' The simplified map is sized to the final map and filled with mchrEMPTY; the Add
            ' helpers then stamp their category characters over it.
            ReDim Preserve mchrFieldSimple(mintSizeX - 1, mintSizeY - 1)
            SetFieldSimple(0, mintSizeX - 1, 0, mintSizeY - 1, mchrEMPTY)
            For y = 0 To mintSizeY - 1
                chrLast = " "c
                intLast = 0
                ' x runs one past the last column so that the blank sentinel closes any run that
                ' reaches the right border.
                For x = 0 To mintSizeX
                    If x < mintSizeX Then
                        chr = mchrField(x, y)
                    Else
                        chr = " "c
                    End If
                    blnWallCompleted = False
                    ' Worked example for a 40-wide '+----…----+' row: '+' opens a run at 0, every
                    ' '-' and the final '+' keep it open, and the sentinel at x = 40 closes it
                    ' with AddWallX(0, 39). For '|x3', the '|' is ignored in this pass, 'x' opens
                    ' a run at 1, and the '3' at 2 completes AddBrickX(1, 2, y, Soft, '3').
                    Select Case chrLast
                        Case mchrTRAP_X
                            If chr <> chrLast Then
                                AddWallX(intLast, x - 1, y, clsWall.menuType.Trap)
                                blnWallCompleted = True
                            End If
                        ' '+' counts as part of a horizontal wall run so that the corners join the
                        ' top and bottom walls; the column pass treats it the same way for the
                        ' side walls.
                        Case mchrWALL_X, mchrWALL_XY
                            If Not (chr = mchrWALL_X) And Not (chr = mchrWALL_XY) Then
                                AddWallX(intLast, x - 1, y, clsWall.menuType.Wall)
                                blnWallCompleted = True
                            End If
                        ' A brick letter completes unconditionally on the next character. The
                        ' brick spans intLast..x, two cells, and that next character is its
                        ' colour. The colour then becomes chrLast, so it cannot open a new item.
                        Case mchrBRICK_SOFT_X
                            AddBrickX(intLast, x, y, clsBrick.menuType.Soft, chr)
                            blnWallCompleted = True
                        Case mchrBRICK_MULTI_X
                            AddBrickX(intLast, x, y, clsBrick.menuType.Multiple, chr)
                            blnWallCompleted = True
                        Case mchrBRICK_HARD_X
                            AddBrickX(intLast, x, y, clsBrick.menuType.Hard, chr)
                            blnWallCompleted = True
                        ' Block objects are created from their start letter alone. The fixed width
                        ' and height cover the continuation cells, which fall through to Case Else
                        ' when they are met.
                        Case mchrMONSTER_START
                            AddMonster(intLast, intLast + mintMONSTER_WIDTH - 1, y, y + mintMONSTER_HEIGHT - 1, chr)
                            blnWallCompleted = True
                        Case mchrGLASS_TURN_START
                            AddGlass(clsGlass.menuType.Turn, intLast, intLast + mintGLASS_WIDTH - 1, y, y + mintGLASS_HEIGHT - 1, chr)
                            blnWallCompleted = True
                        Case mchrGLASS_ACCELERATE_START
                            AddGlass(clsGlass.menuType.Accelerate, intLast, intLast + mintGLASS_WIDTH - 1, y, y + mintGLASS_HEIGHT - 1, chr)
                            blnWallCompleted = True
                        Case mchrGLASS_SLOWDOWN_START
                            AddGlass(clsGlass.menuType.SlowDown, intLast, intLast + mintGLASS_WIDTH - 1, y, y + mintGLASS_HEIGHT - 1, chr)
                            blnWallCompleted = True
                        Case mchrTRANSMITTER_START
                            AddTransmitter(intLast, intLast + mintTRANSMITTER_WIDTH - 1, y, y + mintTRANSMITTER_HEIGHT - 1, chr)
                            blnWallCompleted = True
                        ' Any other previous character (blank, empty cell, digit or a column-only
                        ' letter) just lets the current character open the next run.
                        Case Else
                            blnWallCompleted = True
                    End Select
                    ' Single-cell items, bats and ball starts, are recorded when the previous run
                    ' is closed, and the current character then opens the next run. A trap run
                    ' followed by '%' still closes, because the characters differ.
                    If blnWallCompleted Then
                        Select Case chr
                            Case mchrBAT_PL1_X, mchrBAT_PL2_X
                                intPlayer = IIfInt(chr = mchrBAT_PL1_X, 0, 1)
                                AddBatX(x, y, intPlayer)
                            Case mchrBALL_START
                                AddBallStart(x, y)
                        End Select
                        chrLast = chr
                        intLast = x
                    End If
                Next x
            Next y
            ' Column pass using the same scheme, with y = mintSizeY as the sentinel. It reads 'v'
            ' traps, '|' and '+' walls, 'y', 'Y' and '#' bricks with the digit below as their
            ' colour, and the vertical bats.
            For x = 0 To mintSizeX - 1
                chrLast = " "c
                intLast = 0
                For y = 0 To mintSizeY
                    If y < mintSizeY Then
                        chr = mchrField(x, y)
                    Else
                        chr = " "c
                    End If
                    blnFieldCompleted = False
                    Select Case chrLast
                        Case mchrTRAP_Y
                            If chr <> chrLast Then
                                AddWallY(x, intLast, y - 1, clsWall.menuType.Trap)
                                blnFieldCompleted = True
                            End If
                        Case mchrWALL_Y, mchrWALL_XY
                            If Not (chr = mchrWALL_Y) And Not (chr = mchrWALL_XY) Then
                                AddWallY(x, intLast, y - 1, clsWall.menuType.Wall)
                                blnFieldCompleted = True
                            End If
                        Case mchrBRICK_SOFT_Y
                            AddBrickY(x, intLast, y, clsBrick.menuType.Soft, chr)
                            blnFieldCompleted = True
                        Case mchrBRICK_MULTI_Y
                            AddBrickY(x, intLast, y, clsBrick.menuType.Multiple, chr)
                            blnFieldCompleted = True
                        Case mchrBRICK_HARD_Y
                            AddBrickY(x, intLast, y, clsBrick.menuType.Hard, chr)
                            blnFieldCompleted = True
                        Case Else
                            blnFieldCompleted = True
                    End Select
                    If blnFieldCompleted Then
                        Select Case chr
                            Case mchrBAT_PL1_Y, mchrBAT_PL2_Y
                                intPlayer = IIfInt(chr = mchrBAT_PL1_Y, 0, 1)
                                AddBatY(x, y, intPlayer)
                        End Select
                        chrLast = chr
                        intLast = y
                    End If
                Next y
            Next x
            If mintNBallStart = 0 Then
                sbError.AppendLine(Tx("Startposition des Balls ('~1') fehlt!", mchrBALL_START))
            End If
        End Sub

        ''' <summary>
        ''' Sets how far a bat may travel along its row (horizontal bat) or column (vertical bat).
        ''' It scans outward from the bat cell while cells are empty or a ball start and stops at
        ''' the first other character. BorderMin is the cell after the left or top blocker, and
        ''' BorderMax is the right or bottom blocker's own coordinate, so the bat covers BorderMin
        ''' up to BorderMax − 1. A bat with no bullet direction also gets one here.
        ''' </summary>
        Friend Sub CalcBatBorders(ByVal vBat As clsBat)
            Dim x As Integer
            Dim y As Integer
            Dim xMin As Integer
            Dim xMax As Integer
            Dim yMin As Integer
            Dim yMax As Integer
            Dim chr As Char
            Dim intYMinBat2Wall As Integer
            Dim intYMaxBat2Wall As Integer
            Dim intXMinBat2Wall As Integer
            Dim intXMaxBat2Wall As Integer

            If vBat.meintOrientation = clsBat.menuOrientation.Horizontal Then
                ' Example: a bat at x = 9 with '=' at x = 7, '|' at x = 39 and empty cells
                ' between. The left scan stops at 7, so BorderMin.X = 8; the right scan stops at
                ' 39, so BorderMax.X = 39. If the left scan finds no blocker, the loop leaves xMin
                ' at 0 and BorderMin.X is 1.
                For xMin = vBat.mintFieldX - 1 To 1 Step -1
                    chr = mchrField(xMin, vBat.mintFieldY)
                    Select Case chr
                        Case mchrEMPTY, mchrBALL_START
                            'nothing
                        Case Else
                            Exit For
                    End Select
                Next xMin
                For xMax = vBat.mintFieldX + 1 To mintSizeX
                    chr = mchrField(xMax, vBat.mintFieldY)
                    Select Case chr
                        Case mchrEMPTY, mchrBALL_START
                            'nothing
                        Case Else
                            Exit For
                    End Select
                Next xMax
                vBat.mBorderMin = New clsVector(xMin + 1, vBat.mStartCentre.mdblY)
                vBat.mBorderMax = New clsVector(xMax, vBat.mStartCentre.mdblY)
                ' The bullet direction is chosen only once; later calls from DeleteBrick only
                ' recompute the borders.
                If vBat.meintBulletDirection = clsBat.menuBulletDirection.Unknown Then
                    yMin = vBat.mintFieldY
                    ' Moves yMin up one row at a time until a trap character appears anywhere
                    ' within the bat's range (xMin + 1 .. xMax − 1) or row 0 is reached. yMax then
                    ' does the same downward, stopping at the last row.
                    Do While yMin > 0
                        yMin -= 1
                        For x = xMin + 1 To xMax - 1
                            chr = mchrField(x, yMin)
                            Select Case chr
                                Case mchrTRAP_X, mchrTRAP_Y
                                    Exit Do
                            End Select
                        Next x
                    Loop
                    intYMinBat2Wall = vBat.mintFieldY - yMin
                    yMax = vBat.mintFieldY
                    Do While yMax + 1 < mintSizeY
                        yMax += 1
                        For x = xMin + 1 To xMax - 1
                            chr = mchrField(x, yMax)
                            Select Case chr
                                Case mchrTRAP_X, mchrTRAP_Y
                                    Exit Do
                            End Select
                        Next x
                    Loop
                    intYMaxBat2Wall = yMax - vBat.mintFieldY
                    ' The bat fires away from the closer trap. A bat in row 5 with a trap in row 6
                    ' and none above has distances 5 (up to row 0) and 1, so it fires Up. Equal
                    ' distances also give Up.
                    If intYMinBat2Wall < intYMaxBat2Wall Then
                        vBat.meintBulletDirection = clsBat.menuBulletDirection.Down
                    Else
                        vBat.meintBulletDirection = clsBat.menuBulletDirection.Up
                    End If
                End If
            Else
                For yMin = vBat.mintFieldY - 1 To 1 Step -1
                    chr = mchrField(vBat.mintFieldX, yMin)
                    Select Case chr
                        Case mchrEMPTY, mchrBALL_START
                            'nothing
                        Case Else
                            Exit For
                    End Select
                Next yMin
                For yMax = vBat.mintFieldY + 1 To mintSizeX
                    chr = mchrField(vBat.mintFieldX, yMax)
                    Select Case chr
                        Case mchrEMPTY, mchrBALL_START
                            'nothing
                        Case Else
                            Exit For
                    End Select
                Next yMax
                vBat.mBorderMin = New clsVector(vBat.mStartCentre.mdblX, yMin + 1)
                vBat.mBorderMax = New clsVector(vBat.mStartCentre.mdblX, yMax)
                If vBat.meintBulletDirection = clsBat.menuBulletDirection.Unknown Then
                    xMin = vBat.mintFieldX
                    Do While xMin > 0
                        xMin -= 1
                        For y = yMin + 1 To yMax - 1
                            chr = mchrField(xMin, y)
                            Select Case chr
                                Case mchrTRAP_X, mchrTRAP_Y
                                    Exit Do
                            End Select
                        Next y
                    Loop
                    intXMinBat2Wall = vBat.mintFieldX - xMin
                    xMax = vBat.mintFieldX
                    Do While xMax + 1 < mintSizeX
                        xMax += 1
                        For y = yMin + 1 To yMax - 1
                            chr = mchrField(xMax, y)
                            Select Case chr
                                Case mchrTRAP_X, mchrTRAP_Y
                                    Exit Do
                            End Select
                        Next y
                    Loop
                    intXMaxBat2Wall = xMax - vBat.mintFieldX
                    ' Vertical bats use the same rule on columns: a closer trap on the left gives
                    ' Right, otherwise Left.
                    If intXMinBat2Wall < intXMaxBat2Wall Then
                        vBat.meintBulletDirection = clsBat.menuBulletDirection.Right
                    Else
                        vBat.meintBulletDirection = clsBat.menuBulletDirection.Left
                    End If
                End If
            End If

        End Sub

        ''' <summary>
        ''' Fills an inclusive rectangle of the simplified map; a minimum greater than its maximum
        ''' fills nothing.
        ''' </summary>
        Private Sub SetFieldSimple(ByVal vintFieldXMin As Integer, ByVal vintFieldXMax As Integer, ByVal vintFieldYMin As Integer, ByVal vintFieldYMax As Integer, ByVal vchrChar As Char)
            Dim x As Integer
            Dim y As Integer

            For y = vintFieldYMin To vintFieldYMax
                For x = vintFieldXMin To vintFieldXMax
                    mchrFieldSimple(x, y) = vchrChar
                Next x
            Next y
        End Sub

        ''' <summary>
        ''' Stamps the run into the simplified map and stores the wall. The simplified map uses the
        ''' _X characters for walls and traps of both orientations, which is what CalcSpeedFactor's
        ''' walk toward the trap compares against.
        ''' </summary>
        Friend Sub AddWallX(ByVal vintFieldXMin As Integer, ByVal vintFieldXMax As Integer, ByVal vintFieldY As Integer, ByVal veintType As clsWall.menuType)
            SetFieldSimple(vintFieldXMin, vintFieldXMax, vintFieldY, vintFieldY, IIfChr(veintType = clsWall.menuType.Wall, mchrWALL_X, mchrTRAP_X))
            AddWall(New clsWall(vintFieldXMin, vintFieldXMax, vintFieldY, vintFieldY, veintType, clsRectangle.menuOrientation.Horizontal))
        End Sub

        ''' <summary>
        ''' Every brick type appears as 'x' in the simplified map. For Multiple bricks the colour
        ''' number goes into a different constructor argument than for Soft and Hard ones, with 0 in
        ''' the other position.
        ''' </summary>
        Friend Sub AddBrickX(ByVal vintFieldXMin As Integer, ByVal vintFieldXMax As Integer, ByVal vintFieldY As Integer, ByVal veintType As clsBrick.menuType, ByVal vchrColor As Char)
            SetFieldSimple(vintFieldXMin, vintFieldXMax, vintFieldY, vintFieldY, mchrBRICK_SOFT_X)
            If veintType = clsBrick.menuType.Multiple Then
                AddBrick(New clsBrick(vintFieldXMin, vintFieldXMax, vintFieldY, vintFieldY, veintType, 0, ColorCode(vchrColor)))
            Else
                AddBrick(New clsBrick(vintFieldXMin, vintFieldXMax, vintFieldY, vintFieldY, veintType, ColorCode(vchrColor), 0))
            End If
        End Sub

        ''' <summary>
        ''' A bat occupies one cell; the bat object receives this field, its cell, its orientation
        ''' and the player index.
        ''' </summary>
        Friend Sub AddBatX(ByVal vintFieldX As Integer, ByVal vintFieldY As Integer, ByVal vintPlayer As Integer)
            mchrFieldSimple(vintFieldX, vintFieldY) = mchrSIMPLE_BAT
            AddBat(New clsBat(Me, vintFieldX, vintFieldY, clsBat.menuOrientation.Horizontal, vintPlayer))
        End Sub

        Friend Sub AddBatY(ByVal vintFieldX As Integer, ByVal vintFieldY As Integer, ByVal vintPlayer As Integer)
            mchrFieldSimple(vintFieldX, vintFieldY) = mchrSIMPLE_BAT
            AddBat(New clsBat(Me, vintFieldX, vintFieldY, clsBat.menuOrientation.Vertical, vintPlayer))
        End Sub

        Friend Sub AddWallY(ByVal vintFieldX As Integer, ByVal vintFieldYMin As Integer, ByVal vintFieldYMax As Integer, ByVal veintType As clsWall.menuType)
            SetFieldSimple(vintFieldX, vintFieldX, vintFieldYMin, vintFieldYMax, IIfChr(veintType = clsWall.menuType.Wall, mchrWALL_X, mchrTRAP_X))
            AddWall(New clsWall(vintFieldX, vintFieldX, vintFieldYMin, vintFieldYMax, veintType, clsRectangle.menuOrientation.Vertical))
        End Sub

        Friend Sub AddBrickY(ByVal vintFieldX As Integer, ByVal vintFieldYMin As Integer, ByVal vintFieldYMax As Integer, ByVal veintType As clsBrick.menuType, ByVal vchrColor As Char)
            SetFieldSimple(vintFieldX, vintFieldX, vintFieldYMin, vintFieldYMax, mchrBRICK_SOFT_X)
            If veintType = clsBrick.menuType.Multiple Then
                AddBrick(New clsBrick(vintFieldX, vintFieldX, vintFieldYMin, vintFieldYMax, veintType, 0, ColorCode(vchrColor)))
            Else
                AddBrick(New clsBrick(vintFieldX, vintFieldX, vintFieldYMin, vintFieldYMax, veintType, ColorCode(vchrColor), 0))
            End If
        End Sub

        ''' <summary>
        ''' Grows both coordinate arrays by one slot together and appends, so mintNBallStart stays
        ''' the count of valid pairs.
        ''' </summary>
        Friend Sub AddBallStart(ByVal vintFieldX As Integer, ByVal vintFieldY As Integer)
            mchrFieldSimple(vintFieldX, vintFieldY) = mchrSIMPLE_BALL_START
            ReDim Preserve mintBallStartX(mintNBallStart), mintBallStartY(mintNBallStart)
            mintBallStartX(mintNBallStart) = vintFieldX
            mintBallStartY(mintNBallStart) = vintFieldY
            mintNBallStart = mintNBallStart + 1
        End Sub

        ''' <summary>
        ''' A monster is stored as a Hard brick covering its whole block. Balls therefore only
        ''' bounce off it, and it never counts in CheckIfBricksLeft.
        ''' </summary>
        Friend Sub AddMonster(ByVal vintFieldXMin As Integer, ByVal vintFieldXMax As Integer, ByVal vintFieldYMin As Integer, ByVal vintFieldYMax As Integer, ByVal vchrColor As Char)
            SetFieldSimple(vintFieldXMin, vintFieldXMax, vintFieldYMin, vintFieldYMax, mchrMONSTER_START)
            AddBrick(New clsBrick(vintFieldXMin, vintFieldXMax, vintFieldYMin, vintFieldYMax, clsBrick.menuType.Hard, ColorCode(vchrColor), 0))
        End Sub

        ''' <summary>
        ''' Every glass type is written as 'G' in the simplified map, while the type itself is kept
        ''' on the glass object. This overload builds the object; the one-argument overload appends
        ''' it.
        ''' </summary>
        Friend Sub AddGlass(ByVal veintType As clsGlass.menuType, ByVal vintFieldXMin As Integer, ByVal vintFieldXMax As Integer, ByVal vintFieldYMin As Integer, ByVal vintFieldYMax As Integer, ByVal vchrColor As Char)
            SetFieldSimple(vintFieldXMin, vintFieldXMax, vintFieldYMin, vintFieldYMax, mchrGLASS_TURN_START)
            AddGlass(New clsGlass(veintType, vintFieldXMin, vintFieldXMax, vintFieldYMin, vintFieldYMax, ColorCode(vchrColor)))
        End Sub

        Friend Sub AddTransmitter(ByVal vintFieldXMin As Integer, ByVal vintFieldXMax As Integer, ByVal vintFieldYMin As Integer, ByVal vintFieldYMax As Integer, ByVal vchrColor As Char)
            SetFieldSimple(vintFieldXMin, vintFieldXMax, vintFieldYMin, vintFieldYMax, mchrTRANSMITTER_START)
            AddTransmitter(New clsTransmitter(vintFieldXMin, vintFieldXMax, vintFieldYMin, vintFieldYMax, ColorCode(vchrColor)))
        End Sub

        ''' <summary>
        ''' Maps '1'..'9' to 1..9; for '7' that is 55 − 48 = 7. Any other character, such as an
        ''' empty cell after a brick letter, gives 1.
        ''' </summary>
        Private Function ColorCode(ByVal vchrColor As Char) As Integer
            Select Case vchrColor
                Case "1"c To "9"c
                    ColorCode = Asc(vchrColor) - Asc("0")
                Case Else
                    ColorCode = 1
            End Select
        End Function

        ''' <summary>
        ''' Grow-by-one append: ReDim Preserve with the current count as the upper bound makes room
        ''' for exactly one more entry, and then the count is raised.
        ''' </summary>
        Private Sub AddWall(ByVal vNewWall As clsWall)
            ReDim Preserve mWall(mintNWall)
            mWall(mintNWall) = vNewWall
            mintNWall = mintNWall + 1
        End Sub

        Private Sub AddBrick(ByVal vNewBrick As clsBrick)
            ReDim Preserve mBrick(mintNBrick)
            mBrick(mintNBrick) = vNewBrick
            mintNBrick = mintNBrick + 1
        End Sub

        Private Sub AddBat(ByVal vNewBat As clsBat)
            ReDim Preserve mBat(mintNBat)
            mBat(mintNBat) = vNewBat
            mintNBat = mintNBat + 1
        End Sub

        Private Sub AddBonus(ByVal vNewBonus As clsBonus)
            ReDim Preserve mBonus(mintNBonus)
            mBonus(mintNBonus) = vNewBonus
            mintNBonus = mintNBonus + 1
        End Sub

        Private Sub AddGlass(ByVal vNewGlass As clsGlass)
            ReDim Preserve mGlass(mintNGlass)
            mGlass(mintNGlass) = vNewGlass
            mintNGlass = mintNGlass + 1
        End Sub

        Private Sub AddTransmitter(ByVal vNewTransmitter As clsTransmitter)
            ReDim Preserve mTransmitter(mintNTransmitter)
            mTransmitter(mintNTransmitter) = vNewTransmitter
            mintNTransmitter = mintNTransmitter + 1
        End Sub

        ''' <summary>
        ''' New tasks go to the end of the list. Refresh picks due tasks by completion time, not by
        ''' position, so the order here does not matter.
        ''' </summary>
        Friend Sub AddTask(ByVal vNewTask As clsTask)
            ReDim Preserve mTask(mintNTask)
            mTask(mintNTask) = vNewTask
            mintNTask = mintNTask + 1
        End Sub

        Private Sub AddBall(ByVal vNewBall As clsBall)
            ReDim Preserve mBall(mintNBall)
            mBall(mintNBall) = vNewBall
            mintNBall = mintNBall + 1
        End Sub

        Private Sub AddBullet(ByVal vNewBullet As clsBullet)
            ReDim Preserve mBullet(mintNBullet)
            mBullet(mintNBullet) = vNewBullet
            mintNBullet = mintNBullet + 1
        End Sub

        ''' <summary>
        ''' Starts a round. It clears all tasks and any pending bonus-bat contact, and lets every
        ''' wall, bat, brick, glass and transmitter reset itself. It then creates one ball per start
        ''' cell at a speed scaled by CalcSpeedFactor and clears bonuses and bullets. The brick list
        ''' and maps are not rebuilt, so destroyed bricks stay gone.
        ''' </summary>
        Friend Sub NewBall(ByVal vPlayers As clsPlayers, ByVal vArgs As clsPaintArgs)
            Dim dblMidDistance As Double
            Dim dblMidDistanceInv As Double
            Dim dblTrapAreaCovered As Double
            Dim dblSpeedFactor As Double
            Dim dblSpeed As Double
            Dim intNWall As Integer
            Dim intNBat As Integer
            Dim intNBrick As Integer
            Dim intNGlass As Integer
            Dim intNTransmitter As Integer
            Dim intNBall As Integer

            meintState = menuState.ReadyToStart
            mintNTask = 0
            mBonusBatCollisionTask = Nothing
            dblSpeedFactor = CalcSpeedFactor(dblMidDistance, dblMidDistanceInv, dblTrapAreaCovered)
            ' Example: a factor of 0.946 gives 0.946 × SPEED_NORMAL, which is then limited to the
            ' range SPEED_SLOW to SPEED_HIGH.
            dblSpeed = MinMaxDbl(clsBall.mdblSPEED_NORMAL * dblSpeedFactor, clsBall.mdblSPEED_SLOW, clsBall.mdblSPEED_HIGH)
            For intNWall = 0 To mintNWall - 1
                mWall(intNWall).NewBall()
            Next intNWall
            ' A player index drawn with RndInt over 0 to mintNPlayer − 1 is stored in the shared
            ' clsBat.mintPlayerSwap; the same field is passed to DecreaseLives when the round's
            ' last ball is lost.
            clsBat.mintPlayerSwap = RndInt(0, vPlayers.mintNPlayer - 1)
            For intNBat = 0 To mintNBat - 1
                mBat(intNBat).NewBall(vPlayers)
            Next intNBat
            For intNBrick = 0 To mintNBrick - 1
                mBrick(intNBrick).NewBall()
            Next intNBrick
            For intNGlass = 0 To mintNGlass - 1
                mGlass(intNGlass).NewBall()
            Next intNGlass
            For intNTransmitter = 0 To mintNTransmitter - 1
                mTransmitter(intNTransmitter).NewBall()
            Next intNTransmitter
            ' mBall is re-created with exactly mintNBallStart entries, one per start cell.
            mintNBall = mintNBallStart
            ReDim mBall(mintNBall - 1)
            For intNBall = 0 To mintNBallStart - 1
                mBall(intNBall) = New clsBall(mintBallStartX(intNBall), mintBallStartY(intNBall), dblSpeed)
            Next intNBall
            vPlayers.NewBall(vArgs)
            mintNBonus = 0
            mintNBullet = 0
            ' Both clocks restart at Now, so time spent before the round is neither simulated nor
            ' counted toward the automatic bonus.
            mdtmLastRefresh = Now
            mdtmLastBrickHit = Now
            mLastTrap = Nothing
            mblnInvalidateAll = True
        End Sub

        ''' <summary>
        ''' Ends the level: the state becomes Finished, balls and bonuses are gone, bats are stopped
        ''' and keys cleared. In Finished, Refresh still lets bats move, but Fire no longer starts
        ''' play.
        ''' </summary>
        Friend Sub Finish()
            Dim i As Integer

            meintState = menuState.Finished
            mintNBall = 0
            mintNBonus = 0
            mblnInvalidateAll = True
            For i = 0 To mintNBat - 1
                mBat(i).mSpeed = New clsVector(0, 0)
            Next i
            mKeys.Clear()
        End Sub

        ''' <summary>
        ''' Draws in a fixed order, so later groups appear on top: bricks, glasses, transmitters,
        ''' bats, bullets, bonuses, balls, and walls last.
        ''' </summary>
        Friend Sub Paint(ByVal g As Graphics, ByVal vArgs As clsPaintArgs)
            Dim intNBrick As Integer
            Dim intNGlass As Integer
            Dim intNBat As Integer
            Dim intNBall As Integer
            Dim intNBullet As Integer
            Dim intNBonus As Integer
            Dim intNTransmitter As Integer
            Dim intNWall As Integer
            Dim blnSetFlash As Boolean

            For intNBrick = 0 To mintNBrick - 1
                mBrick(intNBrick).Paint(g, vArgs, Me)
            Next intNBrick
            For intNGlass = 0 To mintNGlass - 1
                mGlass(intNGlass).Paint(g, vArgs)
            Next intNGlass
            For intNTransmitter = 0 To mintNTransmitter - 1
                mTransmitter(intNTransmitter).Paint(g, vArgs)
            Next intNTransmitter
            For intNBat = 0 To mintNBat - 1
                mBat(intNBat).Paint(g, vArgs)
            Next intNBat
            For intNBullet = 0 To mintNBullet - 1
                mBullet(intNBullet).Paint(g, vArgs)
            Next intNBullet
            ' Only the bonus whose bat contact is waiting to be handled is drawn flashing.
            For intNBonus = 0 To mintNBonus - 1
                blnSetFlash = False
                If Not mBonusBatCollisionTask Is Nothing Then
                    blnSetFlash = (intNBonus = mBonusBatCollisionTask.mintBonusIndex)
                End If
                mBonus(intNBonus).Paint(g, vArgs, blnSetFlash)
            Next intNBonus
            For intNBall = 0 To mintNBall - 1
                mBall(intNBall).Paint(g, vArgs)
            Next intNBall
            For intNWall = 0 To mintNWall - 1
                mWall(intNWall).Paint(g, vArgs)
            Next intNWall
        End Sub

        ''' <summary>
        ''' One frame of the game. In the paused and bonus states it only repaints bonuses, and
        ''' resuming shifts task times past the pause. Otherwise bat speeds come from the keys, and
        ''' in Running the loop steps the simulation from one collision to the next. Each step finds
        ''' the earliest collision before Now, runs due punctual tasks and moves everything to that
        ''' moment. It then runs continuous tasks, applies the collision and repeats with the
        ''' remaining time.
        ''' </summary>
        Friend Sub Refresh(ByVal vArgs As clsPaintArgs, ByVal vGame As clsGame)
            Dim i As Integer
            Dim dblTimeAdd As Double
            Dim dtmNow As Date
            Dim dblStartUntil As Double
            Dim intNBat As Integer
            Dim intNBrick As Integer
            Dim intNGlass As Integer
            Dim intNTransmitter As Integer
            Dim intNWall As Integer
            Dim intNBallSimu As Integer
            Dim intNBulletSimu As Integer
            Dim intNBonusSimu As Integer
            Dim intTask As Integer
            Dim dtmSimulateUntil As Date
            Dim dblDiffSimulateUntil As Double
            Dim tsp As TimeSpan
            Dim intNTaskSimu As Integer

            Select Case meintState
                ' While a pause or bonus is pending, no simulated time passes; each frame only
                ' invalidates the bonuses, which keeps the flashing one redrawn. Refresh never
                ' leaves these three states by itself.
                Case menuState.Paused, menuState.BonusHit, menuState.BonusWaiting
                    For i = 0 To mintNBonus - 1
                        mBonus(i).InvalidateRegion(vArgs)
                    Next i
                    Exit Sub
                ' Resume path. WaitFor is called before the pause length is measured, so time
                ' spent in it counts toward the shift.
                Case menuState.PauseCompleted, menuState.BonusHandled
                    WaitFor(vGame.mdblBONUS_HANDLED_SLEEP_s)
                    dtmNow = Now
                    tsp = dtmNow.Subtract(mdtmPaused)
                    dblStartUntil = tsp.TotalSeconds
                    ' Every task's start and completion move later by the pause length, so timed
                    ' effects neither expire nor advance while paused. Example: paused at 10.0 s
                    ' and resumed at 13.5 s, a task due at 12.0 s becomes due at 15.5 s.
                    For intNTaskSimu = 0 To mintNTask - 1
                        With mTask(intNTaskSimu)
                            .mdtmStart = .mdtmStart.AddSeconds(dblStartUntil)
                            .mdtmComplete = .mdtmComplete.AddSeconds(dblStartUntil)
                        End With
                    Next intNTaskSimu
                    If meintState = menuState.BonusHandled Then
                        ' Applies the pending bonus to the bat that caught it, using the stored
                        ' answer percentage, and then removes the bonus. SetBonus must come first,
                        ' because DeleteBonus moves another bonus into that index.
                        If Not mBonusBatCollisionTask Is Nothing Then
                            SetBonus(mBonus(mBonusBatCollisionTask.mintBonusIndex), mBat(mBonusBatCollisionTask.mintBatIndex), Now, vArgs, mBonusBatCollisionTask.mintLastAnswerPercentage, vGame)
                            DeleteBonus(mBonusBatCollisionTask.mintBonusIndex, vArgs)
                            mBonusBatCollisionTask = Nothing
                        End If
                    End If
                    meintState = menuState.Running
                    ' Restarting the clock here means the pause gap is never simulated.
                    mdtmLastRefresh = Now
                    Exit Sub
            End Select

            dtmNow = Now
            If mblnInvalidateAll Then
                vArgs.InvalidateAll()
                mblnInvalidateAll = False
            End If

            'Set multiple speeds of bats:
            For intNBat = 0 To mintNBat - 1
                ' Bat speed from keys. Left, or Down for vertical bats, wins if both direction
                ' keys are held. Fire multiplies by 2.2, an inverted bat flips the sign, and the
                ' result is scaled by the bat's own speed factor. Example: with mdblSpeedFac = 0.5
                ' and Fire held, the speed is 2.2 × 0.5 = 1.1 times SPEED_NORMAL_MAX.
                With mBat(intNBat)
                    dblTimeAdd = 0
                    Select Case .meintOrientation
                        Case clsBat.menuOrientation.Horizontal
                            If mKeys.Left(vGame.mPlayers, .mintPlayer) Then
                                dblTimeAdd = -clsBat.mdblSPEED_NORMAL_MAX
                            ElseIf mKeys.Right(vGame.mPlayers, .mintPlayer) Then
                                dblTimeAdd = clsBat.mdblSPEED_NORMAL_MAX
                            End If
                            If mKeys.Fire(vGame.mPlayers, .mintPlayer) Then
                                dblTimeAdd = dblTimeAdd * 2.2
                            End If
                            If .mblnInvertDirection Then
                                dblTimeAdd = -dblTimeAdd
                            End If
                            .mSpeed = New clsVector(dblTimeAdd * .mdblSpeedFac, 0)
                        Case clsBat.menuOrientation.Vertical
                            If mKeys.Down(vGame.mPlayers, .mintPlayer) Then
                                dblTimeAdd = clsBat.mdblSPEED_NORMAL_MAX
                            ElseIf mKeys.Up(vGame.mPlayers, .mintPlayer) Then
                                dblTimeAdd = -clsBat.mdblSPEED_NORMAL_MAX
                            End If
                            If mKeys.Fire(vGame.mPlayers, .mintPlayer) Then
                                dblTimeAdd = dblTimeAdd * 2.2
                            End If
                            If .mblnInvertDirection Then
                                dblTimeAdd = -dblTimeAdd
                            End If
                            .mSpeed = New clsVector(0, dblTimeAdd * .mdblSpeedFac)
                    End Select

                    ' Fire on a gluing bat releases every ball glued to it; the same key press
                    ' also speeds the bat up and may fire a bullet.
                    If .mblnGlue And mKeys.Fire(vGame.mPlayers, .mintPlayer) Then
                        Balls_NoGlue(mBat(intNBat))
                    End If
                End With
            Next intNBat


            Select Case meintState
                ' Before the start and after the end, only the bats move. The first Fire press in
                ' ReadyToStart starts play, restarts the brick-hit clock and schedules a player
                ' swap after a random 4–45 s. The refresh ends there, so no ball moves in that
                ' frame.
                Case menuState.ReadyToStart, menuState.Finished
                    tsp = dtmNow.Subtract(mdtmLastRefresh)
                    dblTimeAdd = tsp.TotalSeconds
                    MoveBats(dblTimeAdd, vArgs)
                    mdtmLastRefresh = dtmNow
                    If mKeys.AnyFire Then
                        If meintState = menuState.ReadyToStart Then
                            meintState = menuState.Running
                            mdtmLastBrickHit = dtmNow
                            AddTask(New clsTask(vGame, Me, clsTask.menuType.Swap_Players, dtmNow, RndDbl(mdblPLAYER_SWAP_MIN_S, mdblPLAYER_SWAP_MAX_S), Nothing, Nothing))
                        End If
                        Exit Sub
                    End If
                ' Only Running reaches this branch, because every other state either returned
                ' above or is handled by the previous case.
                Case Else
                    'Bälle überprüfen
                    For i = mintNBall - 1 To 0 Step -1
                        ' Walked backwards because DeleteBall moves the last ball into slot i; a
                        ' forward walk would skip that ball.
                        If MovingObjIsOutsideScreen(mBall(i)) Then
                            DeleteBall(i, vArgs, vGame, dtmNow)
                        Else
                            mBall(i).ClearSimultaneousCollisions()
                        End If
                    Next i
                    'Bonus überprüfen
                    For i = mintNBonus - 1 To 0 Step -1
                        ' Bonuses that left the field are dropped the same way, backwards for the
                        ' same reason.
                        If MovingObjIsOutsideScreen(mBonus(i)) Then
                            DeleteBonus(i, vArgs)
                        End If
                    Next i
                    'Schüsse abfeuern
                    For intNBat = 0 To mintNBat - 1
                        ' At most one bullet per bat per refresh, and only when MayFire.
                        ' Each shot uses one round of the bat's ammunition.
                        With mBat(intNBat)
                            If Not .MayFire(dtmNow) Then Continue For
                            If Not mKeys.Fire(vGame.mPlayers, .mintPlayer) Then Continue For
                            .mdtmLastBullet = dtmNow
                            .mintNBullet -= 1
                            AddBullet(New clsBullet(mBat(intNBat), mBat(intNBat).meintBulletType))
                        End With
                    Next intNBat
                    tsp = dtmNow.Subtract(mdtmLastRefresh)
                    ' Caps the simulated gap at 50 ms: after a 300 ms stall only the last 50 ms
                    ' are played out, and the rest is dropped.
                    If tsp.TotalSeconds > mdblMAX_REFRESH_TIME_SPAN_S Then
                        mdtmLastRefresh = dtmNow.AddSeconds(-mdblMAX_REFRESH_TIME_SPAN_S)
                    End If
                    ' Collision stepping. Each pass simulates from mdtmLastRefresh up to the
                    ' earliest collision found, or up to dtmNow when there is none. The loop ends
                    ' in that no-collision case, when a bonus contact pauses play, or when a
                    ' NewBall or NewLevel task ends the frame.
                    Do
                        tsp = dtmNow.Subtract(mdtmLastRefresh)
                        dblTimeAdd = tsp.TotalSeconds
                        ' Each simulation step gets a new id; the wrap at Integer.MaxValue keeps
                        ' the increment from overflowing.
                        mintRefreshID += 1
                        If mintRefreshID = Integer.MaxValue Then
                            mintRefreshID = 0
                        End If

                        'suchen:
                        'Bewegung aller Objekte bis zur ersten Kollision bestimmen
                        'Bewegung aller Objekte dorthin
                        'diese Kollision berechnen
                        'alles neu

                        Dim fcFirstCollision3AllObjects As New clsFirstCollision3OfScreen(dblTimeAdd)

                        'Kollision Bälle - Objekte:
                        For intNBallSimu = 0 To mintNBall - 1
                            ' For each ball, a per-object collector gathers its candidate
                            ' collisions with bats, walls, bricks, glasses and transmitters within
                            ' the time still open. The screen-wide collector then decides which
                            ' moving object collides first.
                            Dim braBall As clsBall = mBall(intNBallSimu)
                            Dim fcFirstCollision2Ball As New clsFirstCollision2OfMovingObj(braBall, intNBallSimu, fcFirstCollision3AllObjects.mdblTestUntil_s)

                            'Bälle <-> Bats:
                            For intNBat = 0 To mintNBat - 1
                                fcFirstCollision2Ball.Check(braBall.CollisionWith(mBat(intNBat), intNBat, Me, fcFirstCollision2Ball.mdblTestUntil_s, mdtmLastRefresh))
                            Next intNBat

                            'Bälle <-> Wände:
                            For intNWall = 0 To mintNWall - 1
                                fcFirstCollision2Ball.Check(braBall.CollisionWith(mWall(intNWall), intNWall, Me, fcFirstCollision2Ball.mdblTestUntil_s, mdtmLastRefresh))
                            Next intNWall

                            'Bälle <-> Bricks:
                            For intNBrick = 0 To mintNBrick - 1
                                fcFirstCollision2Ball.Check(braBall.CollisionWith(mBrick(intNBrick), intNBrick, Me, fcFirstCollision2Ball.mdblTestUntil_s, mdtmLastRefresh))
                            Next intNBrick

                            'Bälle <-> Glasses:
                            If braBall.mblnIgnoreGlass Then
                                ' A ball that just passed a glass ignores all glasses until it
                                ' touches none of them; then the flag clears and glasses are
                                ' tested again. This stops it reacting again to the glass it is
                                ' still inside.
                                If BallIsOverGlass(braBall) Then
                                Else
                                    braBall.mblnIgnoreGlass = False
                                End If
                            End If
                            If Not braBall.mblnIgnoreGlass Then
                                For intNGlass = 0 To mintNGlass - 1
                                    fcFirstCollision2Ball.Check(braBall.CollisionWith(mGlass(intNGlass), intNGlass, Me, fcFirstCollision2Ball.mdblTestUntil_s))
                                Next intNGlass
                            End If

                            'Bälle <-> Transmitters:
                            If braBall.mblnIgnoreTransmitter Then
                                ' After a transmit, the ball sits on the destination transmitter.
                                ' Ignoring transmitters until it has left every one of them keeps
                                ' it from being sent straight back.
                                If MovingObjectIsOverTransmitter(braBall) Then
                                Else
                                    braBall.mblnIgnoreTransmitter = False
                                End If
                            End If
                            If Not braBall.mblnIgnoreTransmitter Then
                                For intNTransmitter = 0 To mintNTransmitter - 1
                                    fcFirstCollision2Ball.Check(braBall.CollisionWith(mTransmitter(intNTransmitter), intNTransmitter, Me, fcFirstCollision2Ball.mdblTestUntil_s))
                                Next intNTransmitter
                            End If

                            'Ball ist ausgewertet:
                            fcFirstCollision3AllObjects.Check(fcFirstCollision2Ball)

                        Next intNBallSimu

                        'Kollision Schüsse - Objekte:
                        For intNBulletSimu = 0 To mintNBullet - 1
                            Dim braBullet As clsBullet = mBullet(intNBulletSimu)
                            Dim fcFirstCollision2Bullet As New clsFirstCollision2OfMovingObj(braBullet, intNBulletSimu, fcFirstCollision3AllObjects.mdblTestUntil_s)

                            'Schüsse <-> Bats:
                            For intNBat = 0 To mintNBat - 1
                                'Bat feuert
                                If mBat(intNBat) Is braBullet.mFiredByBat Then
                                Else
                                    ' A bullet is never tested against the bat that fired it.
                                    fcFirstCollision2Bullet.Check(braBullet.CollisionWith(mBat(intNBat), intNBat, Me, fcFirstCollision2Bullet.mdblTestUntil_s, dtmNow))
                                End If
                            Next intNBat

                            'Schüsse <-> Wände:
                            For intNWall = 0 To mintNWall - 1
                                fcFirstCollision2Bullet.Check(braBullet.CollisionWith(mWall(intNWall), intNWall, Me, fcFirstCollision2Bullet.mdblTestUntil_s, mdtmLastRefresh))
                            Next intNWall

                            'Schüsse <-> Bricks:
                            For intNBrick = 0 To mintNBrick - 1
                                fcFirstCollision2Bullet.Check(braBullet.CollisionWith(mBrick(intNBrick), intNBrick, Me, fcFirstCollision2Bullet.mdblTestUntil_s, mdtmLastRefresh))
                            Next intNBrick

                            'Schüsse <-> Transmitters:
                            If clsTransmitter.mblnTRANSMITS_BULLETS_TOO Then
                                ' Bullets use transmitters only when the shared switch
                                ' mblnTRANSMITS_BULLETS_TOO is on, with the same
                                ' ignore-until-clear rule as balls.
                                If braBullet.mblnIgnoreTransmitter Then
                                    If MovingObjectIsOverTransmitter(braBullet) Then
                                    Else
                                        braBullet.mblnIgnoreTransmitter = False
                                    End If
                                End If
                                If Not braBullet.mblnIgnoreTransmitter Then
                                    For intNTransmitter = 0 To mintNTransmitter - 1
                                        fcFirstCollision2Bullet.Check(braBullet.CollisionWith(mTransmitter(intNTransmitter), intNTransmitter, Me, fcFirstCollision2Bullet.mdblTestUntil_s))
                                    Next intNTransmitter
                                End If
                            End If

                            fcFirstCollision3AllObjects.Check(fcFirstCollision2Bullet)
                        Next intNBulletSimu

                        'Kollision Bonus - Bat:
                        For intNBonusSimu = 0 To mintNBonus - 1
                            ' Bonuses are tested against bats only; they pass through everything
                            ' else and are dropped once outside the field.
                            Dim braBonus As clsBonus = mBonus(intNBonusSimu)
                            Dim fcFirstCollision2Bonus As New clsFirstCollision2OfMovingObj(braBonus, intNBonusSimu, fcFirstCollision3AllObjects.mdblTestUntil_s)

                            'Bonus <-> Bat:
                            For intNBat = 0 To mintNBat - 1
                                fcFirstCollision2Bonus.Check(braBonus.CollisionWith(mBat(intNBat), intNBat, Me, fcFirstCollision2Bonus.mdblTestUntil_s, dtmNow))
                            Next intNBat

                            'Bonus <-> Bat erledigt:
                            fcFirstCollision3AllObjects.Check(fcFirstCollision2Bonus)
                        Next intNBonusSimu


                        'Zeit bis hierhin weiterlaufen lassen:
                        If fcFirstCollision3AllObjects.Time > dblTimeAdd Then
                            ' With no collision within the open time, the step runs right up to
                            ' dtmNow. Otherwise it stops at the collision: with mdtmLastRefresh at
                            ' 5.000 s and a collision 0.012 s in, the step ends at 5.012 s.
                            dtmSimulateUntil = dtmNow
                        Else
                            dtmSimulateUntil = mdtmLastRefresh.AddSeconds(fcFirstCollision3AllObjects.Time)
                        End If

                        'offenen Tasks abarbeiten:
                        Do
                            ' Runs due punctual tasks one at a time in order of completion time.
                            ' Each pass picks the task with the earliest mdtmComplete strictly
                            ' before dtmSimulateUntil, executes and deletes it, and rescans, since
                            ' DeleteTask reorders the list. Continuous tasks are skipped here.
                            intTask = -1
                            For intNTaskSimu = 0 To mintNTask - 1
                                With mTask(intNTaskSimu)
                                    Select Case .meintExtent
                                        Case clsTask.menuExtent.ContinuousLinear, clsTask.menuExtent.ContinuousSinus
                                            Continue For
                                        Case clsTask.menuExtent.Punctual
                                            If Not .mdtmComplete < dtmSimulateUntil Then Continue For
                                            If intTask < 0 Then
                                                intTask = intNTaskSimu
                                            ElseIf .mdtmComplete < mTask(intTask).mdtmComplete Then
                                                intTask = intNTaskSimu
                                            End If
                                        Case Else
                                            UnexpectedCase("")
                                    End Select
                                End With
                            Next intNTaskSimu
                            If intTask >= 0 Then
                                With mTask(intTask)
                                    Select Case .meintType
                                        ' Losing the last ball and clearing the level end the
                                        ' frame at once: NewBall rebuilds the round, Finish ends
                                        ' the level, and nothing else in this refresh runs.
                                        Case clsTask.menuType.NewBall
                                            vGame.mPlayers.DecreaseLives(mLastTrap, clsBat.mintPlayerSwap)
                                            NewBall(vGame.mPlayers, vArgs)
                                            Exit Sub
                                        Case clsTask.menuType.NewLevel
                                            Finish()
                                            Exit Sub
                                        Case Else
                                            'nothing
                                    End Select
                                    .Execute(dtmSimulateUntil, vArgs)
                                    DeleteTask(intTask)
                                End With
                            End If
                        Loop While intTask >= 0

                        ' Moves every object by the step length: the collision time when a
                        ' collision was found, otherwise the whole open time.
                        dblDiffSimulateUntil = MinDbl(fcFirstCollision3AllObjects.Time, dblTimeAdd)
                        MoveObjects(dblDiffSimulateUntil, vArgs)

                        'restliche Task simulieren:
                        For intNTaskSimu = 0 To mintNTask - 1
                            ' Continuous tasks are advanced once per step, to the step's end time;
                            ' they are removed below once they report completion.
                            With mTask(intNTaskSimu)
                                Select Case .meintExtent
                                    Case clsTask.menuExtent.ContinuousLinear, clsTask.menuExtent.ContinuousSinus
                                        .Execute(dtmSimulateUntil, vArgs)
                                    Case clsTask.menuExtent.Punctual
                                        'nothing
                                    Case Else
                                        UnexpectedCase("")
                                End Select
                            End With
                        Next intNTaskSimu

                        'abgelaufene Punktual-Tasks entfernen:
                        For intNTaskSimu = mintNTask - 1 To 0 Step -1
                            ' Removed backwards, because DeleteTask moves the last task into the
                            ' freed slot.
                            If Not mTask(intNTaskSimu).mblnCompleted Then Continue For
                            DeleteTask(intNTaskSimu)
                        Next intNTaskSimu

                        ' Example: with the last brick hit at 100 s, a step ending at 120.3 s
                        ' exceeds the 20 s limit. A bonus then starts from a random brick toward a
                        ' bat, and the clock is reset to 120.3 s.
                        If dtmSimulateUntil > mdtmLastBrickHit.AddSeconds(mdblAUTO_BONUS_AFTER_LAST_BRICK_HIT_S) Then
                            CreateBonus(Nothing, Nothing)
                            mdtmLastBrickHit = dtmSimulateUntil
                        End If

                        ' Leaving here is the normal end of a frame; the collision handling below
                        ' is reached only for a collision inside the open time.
                        If fcFirstCollision3AllObjects.Time > dblTimeAdd Then
                            Exit Do
                        End If
                        ' The clock now stands at the collision moment, so the next pass measures
                        ' the remaining time from here.
                        mdtmLastRefresh = dtmSimulateUntil

                        Dim CollisionAllObjects As clsCollision = fcFirstCollision3AllObjects.mCollision
                        Dim intFixObjIndex As Integer = fcFirstCollision3AllObjects.mintFixObjIndex
                        Dim intMovingObjIndex As Integer = fcFirstCollision3AllObjects.mintMovingObjIndex

                        With fcFirstCollision3AllObjects
                            ' Applies the single earliest collision, branching first on the kind
                            ' of moving object and then on the kind of fixed object it hit.
                            Select Case .meintMovingObjType
                                Case menuMovingObjType.Ball
                                    Dim braBall As clsBall = mBall(intMovingObjIndex)
                                    Dim blnNewSpeed As Boolean

                                    Select Case .meintFixObjType
                                        ' Ball hits bat: the ball may become glued and takes the
                                        ' bat's weakening flag. It also records the bat and its
                                        ' player, so later brick points go to that player.
                                        Case menuFixObjType.Bat
                                            If mBat(intFixObjIndex).mblnGlue Then
                                                braBall.mGluedToBat = mBat(intFixObjIndex)
                                            End If
                                            braBall.mblnWeak = mBat(intFixObjIndex).mblnWeakenBalls
                                            braBall.mHitByBat = mBat(intFixObjIndex)
                                            braBall.mintHitByPlayer = mBat(intFixObjIndex).mintPlayer
                                            braBall.mSpeed = CollisionAllObjects.mNewSpeed
                                            braBall.SetLastCollision(mBat(intFixObjIndex), dtmSimulateUntil, .Time)
                                        Case menuFixObjType.Brick
                                            Dim blnBonus As Boolean = False
                                            Dim bric As clsBrick = mBrick(intFixObjIndex)
                                            braBall.SetLastCollision(bric, dtmSimulateUntil, .Time)
                                            ' Brick rules for balls. Hard bricks always bounce the
                                            ' ball and pay touch points. Soft bricks bounce a
                                            ' weakened ball without breaking. Otherwise the soft
                                            ' brick breaks, may drop a bonus (12 %), and the ball
                                            ' bounces only if UseNewSpeed says so. Multiple bricks
                                            ' gain one touch, or two capped at the maximum while
                                            ' the ball's mintBreakBricks is above 0. At the
                                            ' maximum they break with a 24 % bonus chance; below
                                            ' it they are redrawn, pay touch points and bounce the
                                            ' ball.
                                            Select Case bric.meintType
                                                Case clsBrick.menuType.Hard
                                                    blnNewSpeed = True
                                                    vGame.mPlayers.GivePoints(bric.PointsForTouch, braBall.mintHitByPlayer)
                                                Case clsBrick.menuType.Soft
                                                    If braBall.mblnWeak Then
                                                        blnNewSpeed = True
                                                    Else
                                                        DeleteBrick(intFixObjIndex, vArgs, vGame, braBall.mintHitByPlayer)
                                                        blnBonus = RndBool(msngBONUS_PROBABILITY_SOFT_BRICK)
                                                        blnNewSpeed = braBall.UseNewSpeed
                                                    End If
                                                    mdtmLastBrickHit = dtmSimulateUntil
                                                    clsGame.PlaySound()
                                                Case clsBrick.menuType.Multiple
                                                    ' Example: a brick at 3 of 5 touches, hit by a ball
                                                    ' with mintBreakBricks above 0, reaches min(5, 5) =
                                                    ' 5 and breaks on this hit; a normal ball would
                                                    ' leave it at 4.
                                                    If braBall.mintBreakBricks > 0 Then
                                                        bric.mintTouches = MinInt(bric.mintTouches + 2, bric.mintMaxTouches)
                                                    Else
                                                        bric.mintTouches += 1
                                                    End If
                                                    mdtmLastBrickHit = dtmSimulateUntil
                                                    If bric.mintTouches >= bric.mintMaxTouches Then
                                                        DeleteBrick(intFixObjIndex, vArgs, vGame, braBall.mintHitByPlayer)
                                                        blnBonus = RndBool(msngBONUS_PROBABILITY_MULTIPLE_BRICK)
                                                        blnNewSpeed = braBall.UseNewSpeed
                                                    Else
                                                        bric.InvalidateRegion(vArgs)
                                                        vGame.mPlayers.GivePoints(bric.PointsForTouch, braBall.mintHitByPlayer)
                                                        blnNewSpeed = True
                                                    End If
                                                Case Else
                                                    UnexpectedCase("")
                                            End Select
                                            ' Runs after every brick contact, hard bricks
                                            ' included. When no Soft or Multiple brick is left, it
                                            ' queues a NewLevel task.
                                            CheckIfBricksLeft(dtmSimulateUntil, vGame)
                                            If blnNewSpeed Then
                                                braBall.mSpeed = CollisionAllObjects.mNewSpeed
                                            End If
                                            ' The bonus starts from the broken brick's centre;
                                            ' bric still refers to that brick even though it has
                                            ' been removed from mBrick.
                                            If blnBonus Then
                                                CreateBonus(bric, braBall)
                                            End If
                                        Case menuFixObjType.Glass
                                            Dim gl As clsGlass = mGlass(intFixObjIndex)
                                            braBall.SetLastCollision(gl, dtmSimulateUntil, .Time)
                                            braBall.mSpeed = CollisionAllObjects.mNewSpeed
                                            braBall.mblnIgnoreGlass = True
                                        Case menuFixObjType.Transmitter
                                            Dim transSource As clsTransmitter = mTransmitter(intFixObjIndex)
                                            Dim trDest As clsTransmitter = DestTransmitter(transSource)
                                            ' Transmit keeps the ball's offset from the top-left
                                            ' corner. With the source corner at (10, 5), the ball
                                            ' at (11, 6) and the destination corner at (30, 20),
                                            ' the ball lands at (31, 21).
                                            braBall.Transmit(braBall.mCentre.Subtract(transSource.mEdgeTL).Add(trDest.mEdgeTL), vArgs)
                                            braBall.SetLastCollision(trDest, dtmSimulateUntil, .Time)
                                            braBall.mblnIgnoreTransmitter = True
                                        Case menuFixObjType.Wall
                                            Dim wa As clsWall = mWall(intFixObjIndex)
                                            ' Traps, and walls for which TreatAsTrap holds,
                                            ' swallow the ball. mLastTrap is kept for
                                            ' DecreaseLives when the NewBall task runs. DeleteBall
                                            ' moves another ball into this index, so braBall
                                            ' must not be used afterwards.
                                            If wa.TreatAsTrap Then
                                                mLastTrap = wa
                                                DeleteBall(intMovingObjIndex, vArgs, vGame, dtmSimulateUntil)
                                            Else
                                                braBall.mSpeed = CollisionAllObjects.mNewSpeed
                                                braBall.SetLastCollision(wa, dtmSimulateUntil, .Time)
                                            End If
                                        Case Else
                                            UnexpectedCase("")
                                    End Select
                                Case menuMovingObjType.Bonus
                                    Select Case .meintFixObjType
                                        Case menuFixObjType.Bat
                                            ' With no ball in play, the bonus is applied at once
                                            ' with a fixed answer value of 50 and then removed.
                                            ' Otherwise play pauses in BonusHit with the bonus and
                                            ' bat indexes stored, and the stepping loop stops; the
                                            ' resume path at the top of Refresh applies the bonus
                                            ' later.
                                            If mintNBall = 0 Then
                                                SetBonus(mBonus(intMovingObjIndex), mBat(intFixObjIndex), dtmSimulateUntil, vArgs, 50, vGame)
                                                DeleteBonus(intMovingObjIndex, vArgs)
                                            Else
                                                Pause(dtmSimulateUntil, New clsBonusBatCollisionTask(intMovingObjIndex, intFixObjIndex))
                                                Exit Do
                                            End If
                                        Case menuFixObjType.Wall
                                            ' A bonus is removed only by plain walls; trap walls
                                            ' leave it in play.
                                            If mWall(intFixObjIndex).meintType = clsWall.menuType.Wall Then
                                                DeleteBonus(intMovingObjIndex, vArgs)
                                            End If
                                        Case menuFixObjType.Brick
                                            UnexpectedCase("")
                                        Case Else
                                            UnexpectedCase("")
                                    End Select
                                Case menuMovingObjType.Bullet
                                    Dim bul As clsBullet = mBullet(intMovingObjIndex)
                                    Select Case .meintFixObjType
                                        Case menuFixObjType.Bat
                                            Dim batHit As clsBat = mBat(intFixObjIndex)
                                            ' A bullet that hits another bat gives it one more
                                            ' round when that bat is unarmed or already uses the
                                            ' same bullet type; in every case the bullet itself is
                                            ' removed.
                                            If batHit.mintNBullet = 0 Or batHit.meintBulletType = bul.meintType Then
                                                batHit.ActivateArms(bul.meintType, batHit.mintNBullet + 1, vArgs, dtmSimulateUntil)
                                            End If
                                            DeleteBullet(intMovingObjIndex, vArgs)
                                        Case menuFixObjType.Transmitter
                                            Dim trSource As clsTransmitter = mTransmitter(intFixObjIndex)
                                            Dim trtemp As clsTransmitter = DestTransmitter(trSource)
                                            ' Same corner-offset transmit as for balls, and the
                                            ' bullet then ignores transmitters until it has left
                                            ' them all.
                                            bul.Transmit(bul.mCentre.Subtract(trSource.mEdgeTL).Add(trtemp.mEdgeTL), vArgs)
                                            bul.SetLastCollision(trtemp, dtmSimulateUntil, .Time)
                                            bul.mblnIgnoreTransmitter = True
                                        Case menuFixObjType.Wall
                                            DeleteBullet(intMovingObjIndex, vArgs)
                                        Case menuFixObjType.Brick
                                            With mBrick(intFixObjIndex)
                                                ' Bullet rules. Hard bricks break only under a
                                                ' SuperMissile, which then flies on. Soft bricks
                                                ' always break; a plain Bullet stops there, any
                                                ' other type flies on. Multiple bricks break at once
                                                ' under a SuperMissile. Other types add one touch
                                                ' and break the brick at its maximum, where again
                                                ' only a plain Bullet stops. A bullet that only
                                                ' damages a brick is always stopped. Bullets earn no
                                                ' touch points; points come only from DeleteBrick.
                                                Dim blnBulletStopped As Boolean = True

                                                Select Case .meintType
                                                    Case clsBrick.menuType.Hard
                                                        If bul.meintType = clsBullet.menuType.SuperMissile Then
                                                            DeleteBrick(intFixObjIndex, vArgs, vGame, bul.mintFiredByPlayer)
                                                            mdtmLastBrickHit = dtmSimulateUntil
                                                            blnBulletStopped = False
                                                        End If
                                                    Case clsBrick.menuType.Soft
                                                        DeleteBrick(intFixObjIndex, vArgs, vGame, bul.mintFiredByPlayer)
                                                        mdtmLastBrickHit = dtmSimulateUntil
                                                        If bul.meintType <> clsBullet.menuType.Bullet Then
                                                            blnBulletStopped = False
                                                        End If
                                                    Case clsBrick.menuType.Multiple
                                                        If bul.meintType = clsBullet.menuType.SuperMissile Then
                                                            DeleteBrick(intFixObjIndex, vArgs, vGame, bul.mintFiredByPlayer)
                                                            mdtmLastBrickHit = dtmSimulateUntil
                                                            blnBulletStopped = False
                                                        Else
                                                            .mintTouches += 1
                                                            mdtmLastBrickHit = dtmSimulateUntil
                                                            If .mintTouches >= .mintMaxTouches Then
                                                                DeleteBrick(intFixObjIndex, vArgs, vGame, bul.mintFiredByPlayer)
                                                                If bul.meintType <> clsBullet.menuType.Bullet Then
                                                                    blnBulletStopped = False
                                                                End If
                                                            Else
                                                                .InvalidateRegion(vArgs)
                                                            End If
                                                        End If
                                                    Case Else
                                                        UnexpectedCase("")
                                                End Select
                                                If blnBulletStopped Then
                                                    DeleteBullet(intMovingObjIndex, vArgs)
                                                End If
                                                CheckIfBricksLeft(dtmSimulateUntil, vGame)
                                            End With
                                        Case Else
                                            UnexpectedCase("")
                                    End Select
                                Case Else
                                    UnexpectedCase("")
                            End Select
                        End With
                    Loop
                    ' After the loop ends, whether with no collision left or with a bonus pause,
                    ' the clock is set to the real current time.
                    mdtmLastRefresh = dtmNow
            End Select
        End Sub

        ''' <summary>
        ''' Picks where a transmitter sends objects. It first looks for any other transmitter of the
        ''' same colour; if there is none, any other transmitter at all; if there is no other
        ''' transmitter, the source itself. With several candidates, RndInt chooses one. Example:
        ''' three colour-8 transmitters give the other two as candidates, while a lone colour-3
        ''' transmitter among them falls back to all the others.
        ''' </summary>
        Friend Function DestTransmitter(ByVal vTransmitter As clsTransmitter) As clsTransmitter
            Dim i As Integer
            Dim j As Integer
            Dim intNDest As Integer
            Dim tra() As clsTransmitter
            Dim trat As clsTransmitter

            ReDim tra(mintNTransmitter - 1)
            intNDest = 0
            ' Pass 1 applies the colour filter and stops if it found anything; pass 2 skips the
            ' filter.
            For j = 1 To 2
                For i = 0 To mintNTransmitter - 1
                    trat = mTransmitter(i)
                    If trat Is vTransmitter Then Continue For
                    If trat.mcolColor <> vTransmitter.mcolColor And j = 1 Then Continue For
                    tra(intNDest) = trat
                    intNDest = intNDest + 1
                Next i
                If j = 1 And intNDest > 0 Then Exit For
            Next j
            Select Case intNDest
                Case 0
                    DestTransmitter = vTransmitter
                Case 1
                    DestTransmitter = tra(0)
                Case Else
                    DestTransmitter = tra(RndInt(0, intNDest - 1))
            End Select
        End Function

        ''' <summary>
        ''' Creates a bonus at a brick's centre that flies at speed 5 toward a random point on a
        ''' random bat's travel segment, BorderMin + r × (BorderMax − BorderMin) with r between 0
        ''' and 1. A missing brick or ball is replaced by a random one, and with no bricks or no
        ''' balls nothing is created. The ball is stored on the bonus, and SetBonus prefers it while
        ''' that ball is still in play.
        ''' </summary>
        Friend Sub CreateBonus(ByVal vBrick As clsBrick, ByVal vBall As clsBall)
            Dim bat As clsBat
            Dim vRelBat As clsVector
            Dim vOnBat As clsVector
            Dim vStart As clsVector
            Dim vSpeed As clsVector

            If vBrick Is Nothing Then
                If mintNBrick = 0 Then Exit Sub
                vBrick = mBrick(RndInt(0, mintNBrick - 1))
            End If
            If vBall Is Nothing Then
                If mintNBall = 0 Then Exit Sub
                vBall = mBall(RndInt(0, mintNBall - 1))
            End If

            bat = mBat(RndInt(0, mintNBat - 1))
            vRelBat = bat.mBorderMax.Subtract(bat.mBorderMin).Multiply(RndDbl(0, 1))

            vOnBat = bat.mBorderMin.Add(vRelBat)
            vSpeed = vOnBat.Subtract(vBrick.mCentre)
            vSpeed.SetLength(5)
            vStart = vBrick.mCentre

            AddBonus(New clsBonus(vStart, vSpeed, vBall))
        End Sub

        ''' <summary>
        ''' True when the centre leaves the range 0 to mintSizeX in x or 0 to mintSizeY in y; the
        ''' boundaries themselves count as inside. On a 40-wide field, x = 40.0 is inside and x =
        ''' 40.01 is outside. Otherwise the function returns its default, False.
        ''' </summary>
        Friend Function MovingObjIsOutsideScreen(ByVal vMovingObject As clsMovingObject) As Boolean
            If vMovingObject.mCentre.mdblX < 0 _
                    Or (vMovingObject.mCentre.mdblX > mintSizeX) _
                    Then MovingObjIsOutsideScreen = True : Exit Function
            If vMovingObject.mCentre.mdblY < 0 _
                    Or (vMovingObject.mCentre.mdblY > mintSizeY) _
                    Then MovingObjIsOutsideScreen = True : Exit Function
        End Function

        ''' <summary>
        ''' True as soon as the ball touches any glass; Refresh uses this to decide when a ball may
        ''' react to glasses again.
        ''' </summary>
        Friend Function BallIsOverGlass(ByVal vBall As clsBall) As Boolean
            Dim intNGlass As Integer
            Dim dblTearance As Double

            BallIsOverGlass = False
            For intNGlass = 0 To mintNGlass - 1
                dblTearance = IIfDbl(True, 0, vBall.mdblRadius)
                If vBall.Touches(mGlass(intNGlass), dblTearance) Then BallIsOverGlass = True : Exit For
            Next intNGlass
        End Function

        ''' <summary>
        ''' Uses the object's own radius as tolerance and checks every transmitter, not only the one
        ''' the object came through.
        ''' </summary>
        Friend Function MovingObjectIsOverTransmitter(ByVal vMovingObject As clsMovingObject) As Boolean
            Dim intNTransmitter As Integer

            MovingObjectIsOverTransmitter = False
            For intNTransmitter = 0 To mintNTransmitter - 1
                If vMovingObject.Touches(mTransmitter(intNTransmitter), vMovingObject.mdblRadius) Then MovingObjectIsOverTransmitter = True : Exit For
            Next intNTransmitter
        End Function

        ''' <summary>
        ''' Only walls of type Trap are considered; plain walls never make this true.
        ''' </summary>
        Friend Function BallIsOverTrap(ByVal vBall As clsBall) As Boolean
            Dim intNWall As Integer

            BallIsOverTrap = False
            For intNWall = 0 To mintNWall - 1
                If mWall(intNWall).meintType = clsWall.menuType.Trap Then
                    If vBall.Touches(mWall(intNWall)) Then BallIsOverTrap = True : Exit For
                End If
            Next intNWall
        End Function

        Friend Function BallsInScreen() As Integer
            BallsInScreen = mintNBall
        End Function

        ''' <summary>
        ''' Releases only the balls glued to this bat; balls on other bats stay attached.
        ''' </summary>
        Friend Sub Balls_NoGlue(ByVal vBat As clsBat)
            Dim i As Integer
            Dim ball As clsBall

            For i = 0 To mintNBall - 1
                ball = mBall(i)
                If ball.mGluedToBat Is vBat Then ball.mGluedToBat = Nothing
            Next i
        End Sub

        ''' <summary>
        ''' Counts the Soft and Multiple bricks; Hard ones, monsters included, never need clearing.
        ''' Each call that finds none adds a NewLevel task, and the first one to fall due makes
        ''' Refresh call Finish.
        ''' </summary>
        Friend Function CheckIfBricksLeft(ByVal vdtmCurrent As Date, ByVal vGame As clsGame) As Integer
            Dim i As Integer

            CheckIfBricksLeft = 0
            For i = 0 To mintNBrick - 1
                If mBrick(i).meintType <> clsBrick.menuType.Hard Then CheckIfBricksLeft = CheckIfBricksLeft + 1
            Next i
            If CheckIfBricksLeft = 0 Then
                AddTask(New clsTask(vGame, Me, clsTask.menuType.NewLevel, vdtmCurrent, 1, Nothing, Nothing))
            End If

        End Function

        ''' <summary>
        ''' Swap-remove: the last bonus moves into the freed slot, so that bonus's index changes.
        ''' Out-of-range indexes are reported and ignored.
        ''' </summary>
        Private Sub DeleteBonus(ByVal vintIndex As Integer, ByVal vArgs As clsPaintArgs)
            If vintIndex < 0 Or vintIndex >= mintNBonus Then UnexpectedCase("") : Exit Sub
            mBonus(vintIndex).InvalidateRegion(vArgs)
            mBonus(vintIndex) = mBonus(mintNBonus - 1)
            mintNBonus = mintNBonus - 1
        End Sub

        ''' <summary>
        ''' Credits the deletion points, clears the brick's cells in both maps and removes it by
        ''' swap. It then recomputes every bat's borders, because the freed cells may widen a bat's
        ''' travel. The maps must be cleared before CalcBatBorders, which reads mchrField.
        ''' Out-of-range indexes are ignored without a report.
        ''' </summary>
        Friend Sub DeleteBrick(ByVal vintIndex As Integer, ByVal vArgs As clsPaintArgs, ByVal vGame As clsGame, ByVal vintPlayerToCredit As Integer)
            Dim intNBat As Integer

            If vintIndex < 0 Or vintIndex >= mintNBrick Then Exit Sub
            vGame.mPlayers.GivePoints(mBrick(vintIndex).PointsForDeletion, vintPlayerToCredit)
            DeleteFields(mBrick(vintIndex))
            mBrick(vintIndex).InvalidateRegion(vArgs)
            mBrick(vintIndex) = mBrick(mintNBrick - 1)
            mintNBrick = mintNBrick - 1
            For intNBat = 0 To mintNBat - 1
                CalcBatBorders(mBat(intNBat))
            Next intNBat
        End Sub

        ''' <summary>
        ''' Clears an inclusive rectangle of cells in both maps to mchrEMPTY.
        ''' </summary>
        Private Sub DeleteFields(ByVal vRectangle As clsRectangle)
            Dim i As Integer
            Dim j As Integer

            With vRectangle
                For i = .mintFieldXMin To .mintFieldXMax
                    For j = .mintFieldYMin To .mintFieldYMax
                        mchrField(i, j) = mchrEMPTY
                        mchrFieldSimple(i, j) = mchrEMPTY
                    Next j
                Next i
            End With
        End Sub

        ''' <summary>
        ''' Swap-remove, as for the other lists; out-of-range indexes are reported and ignored.
        ''' </summary>
        Private Sub DeleteTask(ByVal vintIndex As Integer)
            If vintIndex < 0 Or vintIndex >= mintNTask Then UnexpectedCase("") : Exit Sub
            mTask(vintIndex) = mTask(mintNTask - 1)
            mintNTask = mintNTask - 1
        End Sub

        ''' <summary>
        ''' Removes all tasks of one type, narrowed by an optional bat, ball and player; a Nothing
        ''' bat or ball and a negative player mean "any". DeleteTasks(Bat_Length_Change, vBat)
        ''' removes only that bat's length tasks, and without vBat it removes them for every bat.
        ''' Walks backwards because DeleteTask swaps.
        ''' </summary>
        Private Sub DeleteTasks(ByVal veintType As clsTask.menuType, Optional ByVal vBat As clsBat = Nothing, Optional ByVal vBall As clsBall = Nothing, Optional ByVal vintPlayer As Integer = -1)
            Dim inttaski As Integer

            For inttaski = mintNTask - 1 To 0 Step -1
                If mTask(inttaski).meintType = veintType Then
                    If Not vBat Is Nothing Then
                        If mTask(inttaski).mBat IsNot vBat Then Continue For
                    End If
                    If Not vBall Is Nothing Then
                        If mTask(inttaski).mBall IsNot vBall Then Continue For
                    End If
                    If vintPlayer < 0 OrElse mTask(inttaski).mintPlayer = vintPlayer Then
                        DeleteTask(inttaski)
                    End If
                End If
            Next inttaski
        End Sub

        ''' <summary>
        ''' Removes a ball by swap. If it was the last one, a NewBall task is queued for the given
        ''' time and pending bat-length and trap-to-wall tasks are dropped. Every bat whose
        ''' half-length is not 2 then gets a length change from its current half-length back to 2.
        ''' </summary>
        Private Sub DeleteBall(ByVal vintIndex As Integer, ByVal vArgs As clsPaintArgs, ByVal vGame As clsGame, ByVal vdtmExecuteUntil As Date)
            If vintIndex < 0 Or vintIndex >= mintNBall Then UnexpectedCase("") : Exit Sub
            mBall(vintIndex).InvalidateRegion(vArgs)
            mBall(vintIndex) = mBall(mintNBall - 1)
            mintNBall = mintNBall - 1

            If BallsInScreen() > 0 Then
                Exit Sub
            End If
            AddTask(New clsTask(vGame, Me, clsTask.menuType.NewBall, vdtmExecuteUntil, 1, Nothing, Nothing))
            DeleteTasks(clsTask.menuType.Bat_Length_Change, Nothing, Nothing, -1)
            DeleteTasks(clsTask.menuType.TrapToWall, Nothing, Nothing, -1)
            Dim intNBat As Integer
            For intNBat = 0 To mintNBat - 1
                Dim bat As clsBat = mBat(intNBat)
                If bat.mdblHalfLength <> 2 Then
                    AddTask(New clsTask(vGame, Me, clsTask.menuType.Bat_Length_Change, vdtmExecuteUntil, 0, 0.8, bat, Nothing, bat.mdblHalfLength, 2))
                End If
            Next intNBat
        End Sub

        Private Sub DeleteBullet(ByVal vintIndex As Integer, ByVal vArgs As clsPaintArgs)
            If vintIndex < 0 Or vintIndex >= mintNBullet Then UnexpectedCase("") : Exit Sub
            mBullet(vintIndex).InvalidateRegion(vArgs)
            mBullet(vintIndex) = mBullet(mintNBullet - 1)
            mintNBullet = mintNBullet - 1
        End Sub

        ''' <summary>
        ''' Moves each bat by its speed for the given time. A gluing bat that actually moved carries
        ''' its glued balls by the same travel vector. A carried ball that then touches any wall or
        ''' brick is moved back and released.
        ''' </summary>
        Private Sub MoveBats(ByVal vdblTimeAdd As Double, ByVal vArgs As clsPaintArgs)
            Dim i As Integer
            Dim j As Integer
            Dim vTravel As clsVector
            Dim bat As clsBat
            Dim blnCollisionFound As Boolean
            Dim ball As clsBall
            Dim intNBrick As Integer
            Dim intNWall As Integer

            For i = 0 To mintNBat - 1
                bat = mBat(i)
                vTravel = bat.Move(vdblTimeAdd, vArgs)
                If Not bat.mblnGlue Then Continue For
                If vTravel.IsZero Then Continue For
                For j = 0 To mintNBall - 1
                    ball = mBall(j)
                    If ball.mGluedToBat IsNot bat Then Continue For
                    ball.Move(vTravel, vArgs)
                    blnCollisionFound = False
                    For intNWall = 0 To mintNWall - 1
                        If ball.Touches(mWall(intNWall)) Then
                            blnCollisionFound = True
                            Exit For
                        End If
                    Next intNWall
                    If Not blnCollisionFound Then
                        For intNBrick = 0 To mintNBrick - 1
                            If ball.Touches(mBrick(intNBrick)) Then
                                blnCollisionFound = True
                                Exit For
                            End If
                        Next intNBrick
                    End If
                    If blnCollisionFound Then
                        vTravel.Invert()
                        ball.Move(vTravel, vArgs)
                        ball.mGluedToBat = Nothing
                    End If
                Next j
            Next i
        End Sub

        ''' <summary>
        ''' Moves bats, with their glued balls, first, then bullets and bonuses, then every free
        ''' ball with its rotation rate. Glued balls are skipped in the last loop because MoveBats
        ''' already moved them.
        ''' </summary>
        Private Sub MoveObjects(ByVal vdblTimeAdd As Double, ByVal vArgs As clsPaintArgs)
            Dim i As Integer
            Dim ball As clsBall

            MoveBats(vdblTimeAdd, vArgs)
            For i = 0 To mintNBullet - 1
                mBullet(i).Move(vdblTimeAdd, vArgs, 0)
            Next i
            For i = 0 To mintNBonus - 1
                mBonus(i).Move(vdblTimeAdd, vArgs, 0)
            Next i
            For i = 0 To mintNBall - 1
                ball = mBall(i)
                If ball.mGluedToBat Is Nothing Then ball.Move(vdblTimeAdd, vArgs, ball.mdblRotateAnglePerSec)
            Next i
        End Sub

        ''' <summary>
        ''' Finds a ball by reference, not by value; returns −1 when that ball is not in play.
        ''' </summary>
        Friend Function IndexOf(ByVal vBall As clsBall) As Integer
            Dim i As Integer

            IndexOf = -1
            For i = 0 To mintNBall - 1
                If mBall(i) Is vBall Then IndexOf = i : Exit For
            Next i
        End Function

        ''' <summary>
        ''' Estimates how hard the layout is to defend and returns a ball speed factor between 0.6
        ''' and 1.5. For each bat with a bullet direction, it walks from every free cell of the
        ''' bat's range toward the guarded side until it meets a trap or wall in the simplified map.
        ''' From each trap reached it casts nine rays back out and measures how far each gets past
        ''' the bat's line, weighted by what stops it. The ByRef values receive the weighted mean
        ''' distance, its harmonic counterpart and the trap-cover ratio.
        ''' </summary>
        Friend Function CalcSpeedFactor(ByRef rdblMidDistance As Double, ByRef rdblMidDistanceInv As Double, ByRef rdblTrapAreaCovered As Double) As Double
            Dim chr(,) As Char
            Dim dblDistance(4) As Double
            Dim dblTrapAreaCovered As Double
            Dim k As Integer
            Dim intNBat As Integer
            Dim intNWall As Integer
            Dim intPixelTrapCoverNTot As Integer
            Dim dblPixelTrapCoverLTot As Double
            Dim dblPixelTrapCoverTInv As Double
            Dim dblSpeedFactor As Double
            Dim intLast As Integer
            Dim intNewBall As Integer
            Dim vNew As clsVectorInt
            Dim intLen As Integer
            Dim intLengthSum As Integer
            Dim dblTrapTime As Double
            Dim vPos As clsVectorInt
            Dim vAddNext As clsVectorInt
            Dim vShot As clsVectorInt
            Dim bat As clsBat
            Dim vECTOR1 As clsVectorInt
            Dim vECTOR2 As clsVectorInt
            Dim vSTART As clsVectorInt
            Dim vENDE As clsVectorInt
            Dim vADD As clsVectorInt
            Dim vADD1 As clsVectorInt
            Dim blnTrapFound As Boolean
            Dim dblPixelTrapCover As Double

            ReDim chr(mintSizeX - 1, mintSizeY - 1)

            ' Distance per step of the rays. A ray that shifts sideways |k| out of every 4 steps
            ' travels √(1 + (|k|/4)²) cells per step: 1 for k = 0, √(17/16) for |k| = 1, up to √2
            ' for |k| = 4.
            dblDistance(0) = 1
            dblDistance(1) = Math.Sqrt(17 / 16)
            dblDistance(2) = Math.Sqrt(20 / 16)
            dblDistance(3) = Math.Sqrt(25 / 16)
            dblDistance(4) = Math.Sqrt(32 / 16)

            For intNBat = 0 To mintNBat - 1
                bat = mBat(intNBat)
                vECTOR1 = Nothing
                vECTOR2 = Nothing
                vSTART = Nothing
                vENDE = Nothing
                vADD = Nothing
                vADD1 = Nothing

                'SCHUSSRICHTUNG feststellen:

                'vECTOR1: Richtung des Bullets
                'vECTOR2: Richtung des Bullets entgegen
                'vADD:    Richtung Balken (Breite)
                Select Case bat.meintBulletDirection
                    ' vECTOR1 points the way the bat fires and vECTOR2 toward the trap it guards;
                    ' bats whose direction is still Unknown are skipped.
                    Case clsBat.menuBulletDirection.Left
                        vECTOR1 = New clsVectorInt(-1, 0)
                    Case clsBat.menuBulletDirection.Right
                        vECTOR1 = New clsVectorInt(1, 0)
                    Case clsBat.menuBulletDirection.Up
                        vECTOR1 = New clsVectorInt(0, -1)
                    Case clsBat.menuBulletDirection.Down
                        vECTOR1 = New clsVectorInt(0, 1)
                    Case clsBat.menuBulletDirection.Unknown
                        Continue For
                End Select
                vECTOR2 = vECTOR1.Inversion

                'STARTPOS:
                'vSTART: allererster Startpunkt
                'vENDE:  allerletzter Startpunkt
                Select Case bat.meintBulletDirection
                    ' The scan runs along the bat's travel range: its column from BorderMin.Y for
                    ' a bat firing left or right, its row from BorderMin.X for one firing up or
                    ' down. vADD is the one-cell step along the bat.
                    Case clsBat.menuBulletDirection.Left, clsBat.menuBulletDirection.Right
                        vSTART = New clsVectorInt(bat.mintFieldX, CInt(bat.mBorderMin.mdblY))
                        vENDE = New clsVectorInt(bat.mintFieldX, CInt(bat.mBorderMax.mdblY))
                        vADD = New clsVectorInt(0, 1)
                    Case clsBat.menuBulletDirection.Up, clsBat.menuBulletDirection.Down
                        vSTART = New clsVectorInt(CInt(bat.mBorderMin.mdblX), bat.mintFieldY)
                        vENDE = New clsVectorInt(CInt(bat.mBorderMax.mdblX), bat.mintFieldY)
                        vADD = New clsVectorInt(1, 0)
                    Case clsBat.menuBulletDirection.Unknown
                        Continue For
                End Select
                vADD1 = vADD.Inversion

                'reinsetzen:
                vPos = New clsVectorInt(vSTART)
                ' vPos advances before each cell is processed, and the loop stops when it reaches
                ' vENDE. The processed cells are therefore BorderMin up to BorderMax − 1, exactly
                ' the cells CalcBatBorders found free.
                Do
                    'werfen:
                    vAddNext = New clsVectorInt(vPos)
                    vPos.Move(vADD)

                    'reinsetzen:
                    vNew = New clsVectorInt(vAddNext)
                    blnTrapFound = False
                    intLast = 0

                    'ENDPUNKT bestimmen:
                    Do
                        ' Walks toward the guarded side while intLast counts the steps. Only trap
                        ' and wall characters stop the walk, so bricks and other items are passed.
                        ' Each trap cell is counted once in intPixelTrapCoverNTot, with the local
                        ' chr grid remembering which cells were already seen.
                        vNew.Move(vECTOR2)
                        intLast += 1
                        If vNew.IsOutside(mintSizeX, mintSizeY) Then Exit Do
                        Select Case mchrFieldSimple(vNew.mintX, vNew.mintY)
                            Case mchrTRAP_X
                                If chr(vNew.mintX, vNew.mintY) <> mchrTRAP_X Then
                                    chr(vNew.mintX, vNew.mintY) = mchrTRAP_X
                                    intPixelTrapCoverNTot += 1
                                End If
                                blnTrapFound = True
                                Exit Do
                            Case mchrWALL_X
                                Exit Do
                        End Select
                    Loop
                    ' The trap containing the reached cell is marked as protected by this bat's
                    ' starting player.
                    If blnTrapFound Then
                        For intNWall = 0 To mintNWall - 1
                            With mWall(intNWall)
                                If Not .meintType = clsWall.menuType.Wall AndAlso .Contains(vNew.mintX, vNew.mintY) Then
                                    .mblnProtectedByPlayer(bat.mintPlayerStart) = True
                                    Exit For
                                End If
                            End With
                        Next intNWall


                        ' Nine rays fan out from the trap cell in the firing direction. k = 0 goes
                        ' straight; ±4 shifts one cell sideways every step, ±2 every second step,
                        ' ±1 every fourth step and ±3 three steps out of four. Negative k shifts
                        ' along vADD and positive k along vADD1. intNewBall starts at −intLast, so
                        ' it turns positive only once the ray has passed the distance back to the
                        ' bat.
                        For k = -4 To 4
                            intNewBall = -intLast
                            intLen = 10
                            vShot = New clsVectorInt(vNew)
                            Do
                                vShot.Move(vECTOR1)
                                Select Case k
                                    Case -4
                                        vShot.Move(vADD)
                                    Case -3
                                        If intNewBall Mod 4 <> 0 Then vShot.Move(vADD)
                                    Case -2
                                        If intNewBall Mod 2 = 0 Then vShot.Move(vADD)
                                    Case -1
                                        If intNewBall Mod 4 = 0 Then vShot.Move(vADD)
                                    Case 0
                                        'nothing
                                    Case 1
                                        If intNewBall Mod 4 = 0 Then vShot.Move(vADD1)
                                    Case 2
                                        If intNewBall Mod 2 = 0 Then vShot.Move(vADD1)
                                    Case 3
                                        If intNewBall Mod 4 <> 0 Then vShot.Move(vADD1)
                                    Case 4
                                        vShot.Move(vADD1)
                                End Select

                                'weitersetzen:
                                intNewBall += 1

                                ' Empty cells and '%' (bats in the simplified map) let a ray
                                ' continue. Anything else stops it with a weight: 5 for walls, 20
                                ' for traps, 30 for a ball start, and 10 for glasses and all other
                                ' items. Leaving the field keeps the starting weight of 10.
                                If vShot.IsOutside(mintSizeX, mintSizeY) Then
                                    Exit Do
                                End If
                                Select Case mchrFieldSimple(vShot.mintX, vShot.mintY)
                                    Case mchrEMPTY, mchrBAT_PL1_X
                                        'nothing
                                    Case mchrGLASS_TURN_START
                                        intLen = 10
                                        Exit Do
                                    Case mchrWALL_X, mchrWALL_Y, mchrWALL_XY
                                        intLen = 5
                                        Exit Do
                                    Case mchrTRAP_X
                                        intLen = 20
                                        Exit Do
                                    Case mchrBALL_START
                                        intLen = 30
                                        Exit Do
                                    Case Else
                                        intLen = 10
                                        Exit Do
                                End Select
                            Loop
                            ' Example: a straight ray (k = 0) that ends 12 steps past the bat line
                            ' at a wall has time 12 × 1 = 12 and weight 5. It adds 60 to the
                            ' weighted time sum and 5/12 to the weighted inverse sum.
                            If intNewBall > 0 Then
                                dblTrapTime = intNewBall * dblDistance(Math.Abs(k))
                                intLengthSum += intLen
                                dblPixelTrapCoverLTot += dblTrapTime * intLen
                                dblPixelTrapCoverTInv += 1 / dblTrapTime * intLen
                            End If
                        Next k

                    End If
                Loop While Not vPos.IsEqual(vENDE)
            Next intNBat

            'Alles Gezeichnete berechnen:
            If intLengthSum > 0 Then
                ' Weighted mean of the ray times and their weighted harmonic mean, which is
                ' dominated by short rays. Both are 0 when no ray got past a bat line.
                rdblMidDistance = dblPixelTrapCoverLTot / intLengthSum
                rdblMidDistanceInv = 1 / (dblPixelTrapCoverTInv / intLengthSum)
            Else
                rdblMidDistance = 0
                rdblMidDistanceInv = 0
            End If
            dblTrapAreaCovered = 0
            If intPixelTrapCoverNTot > 0 Then
                ' Trap cover is four per bat divided by the number of distinct trap cells reached,
                ' then square-rooted. Two bats and 40 trap cells give 8/40 = 0.2 and √0.2 ≈ 0.447.
                ' With no trap cell reached the cover stays 0, which drives the factor down to the
                ' 0.6 floor.
                dblTrapAreaCovered = mintNBat * 2 * 2 / intPixelTrapCoverNTot
                dblPixelTrapCover = dblTrapAreaCovered ^ 0.5
            End If
            ' Example: a harmonic mean of 12 and a cover of 0.447 give 12 × 0.447 / 6 ≈ 0.894.
            ' Being below 1, it is square-rooted to ≈ 0.946, which lies inside 0.6–1.5. Values of
            ' 1 or more take the cube root instead, so 3.375 becomes 1.5.
            dblSpeedFactor = rdblMidDistanceInv * dblPixelTrapCover / 6
            If dblSpeedFactor < 1 Then
                dblSpeedFactor = Math.Sqrt(dblSpeedFactor)
            Else
                dblSpeedFactor = dblSpeedFactor ^ (1 / 3)
            End If
            rdblTrapAreaCovered = dblTrapAreaCovered
            CalcSpeedFactor = MinMaxDbl(dblSpeedFactor, 0.6, 1.5)
        End Function

        ''' <summary>
        ''' Applies a caught bonus to the bat that caught it. The answer percentage is passed to
        ''' clsBonus.RandomType as its fraction, with 0.5 and the complement alongside; 80 gives
        ''' 0.8, 0.5 and 0.2. Timed effects follow one pattern: pending tasks of the same kind are
        ''' removed first, so catching the same bonus again restarts its timer instead of adding a
        ''' second reverting task.
        ''' </summary>
        Friend Sub SetBonus(ByVal vBonus As clsBonus, ByVal vBat As clsBat, ByVal vdtmCurrent As Date, ByVal vArgs As clsPaintArgs, ByVal vintLastAnswerPercentage As Integer, ByVal vGame As clsGame)
            Dim sngPercentage As Single
            Dim sngPercentageMedium As Single
            Dim sngPercentageHard As Single
            Dim i As Integer
            Dim intBonusBall As Integer
            Dim vBotZu As clsVector
            Dim mXY20 As clsMatrix
            Dim mXY02 As clsMatrix
            Dim veintType As clsBonus.menuType
            Dim bal As clsBall
            Dim vBotXY03 As clsVector
            Dim mXY03 As clsMatrix
            Dim mXY30 As clsMatrix
            Dim vBotXY04 As clsVector
            Dim mXY04 As clsMatrix
            Dim mXY40 As clsMatrix
            Dim dblTime As Double
            Dim dblBonusBatTime As Double
            Dim intPos As Integer
            Dim dblTimeBall As Double

            ' The ball that released the bonus is used while it is still in play; otherwise ball 0
            ' is used if any ball exists.
            bal = vBonus.mCreatedByBall
            If Not bal Is Nothing AndAlso IndexOf(bal) >= 0 Then intBonusBall = 0 Else intBonusBall = 1
            If intBonusBall And mintNBall > 0 Then
                bal = mBall(0)
            End If
            sngPercentage = vintLastAnswerPercentage / 100
            sngPercentageMedium = 50 / 100
            sngPercentageHard = 100 / 100 - sngPercentage

            veintType = clsBonus.RandomType(sngPercentage, sngPercentageMedium, sngPercentageHard)
            Select Case veintType
                ' Every ball is set to SPEED_HIGH, and a Balls_Speed_Normalize task follows with
                ' dblTime = 2; BallsSlower does the same with SPEED_SLOW and 10.
                Case clsBonus.menuType.BallsFaster
                    'fast balls:
                    DeleteTasks(clsTask.menuType.Balls_Speed_Normalize)
                    clsTask.Balls_Speed_Set(Me, clsBall.mdblSPEED_HIGH)
                    dblTime = 2
                    AddTask(New clsTask(vGame, Me, clsTask.menuType.Balls_Speed_Normalize, vdtmCurrent, dblTime, Nothing, Nothing))

                Case clsBonus.menuType.BallsSlower
                    'slow balls:
                    DeleteTasks(clsTask.menuType.Balls_Speed_Normalize)
                    clsTask.Balls_Speed_Set(Me, clsBall.mdblSPEED_SLOW)
                    dblTime = 10
                    AddTask(New clsTask(vGame, Me, clsTask.menuType.Balls_Speed_Normalize, vdtmCurrent, dblTime, Nothing, Nothing))

                ' A copy of the ball and the original are given two transforms built from the same
                ' vector (1, 0.5), differing only in the Boolean flag. The copy is built with the
                ' False one, and the original's speed is passed through the True one. Nothing
                ' happens when no ball is available.
                Case clsBonus.menuType.BallX2
                    '2x balls (in X)
                    If bal Is Nothing Then Exit Sub
                    vBotZu = New clsVector(1, 0.5)
                    mXY02 = New clsMatrix(vBotZu, vBotZu.Length, False)
                    mXY20 = New clsMatrix(vBotZu, vBotZu.Length, True)
                    AddBall(New clsBall(bal, mXY02))
                    bal.mSpeed = mXY20.Transform(bal.mSpeed)

                ' Two copies are made with the two transforms built from (1, 0.4), the 0.4 coming
                ' from mdblPHOTO_AREA_COVERED_MIN, while the original keeps its speed, giving
                ' three balls.
                Case clsBonus.menuType.BallX3
                    '3x balls (in X)
                    If bal Is Nothing Then Exit Sub
                    vBotXY04 = New clsVector(1, mdblPHOTO_AREA_COVERED_MIN)
                    mXY04 = New clsMatrix(vBotXY04, vBotXY04.Length, False)
                    mXY40 = New clsMatrix(vBotXY04, vBotXY04.Length, True)
                    AddBall(New clsBall(bal, mXY04))
                    AddBall(New clsBall(bal, mXY40))

                ' Four new balls are built from (1, 0.3): a copy of the source, then a copy of
                ' that copy (the last ball in the list), and the same two steps with the other
                ' transform. The source plus four makes five.
                Case clsBonus.menuType.BallX5
                    '5x balls (in XY)
                    If bal Is Nothing Then Exit Sub
                    vBotXY03 = New clsVector(1, 30 / 100)
                    mXY03 = New clsMatrix(vBotXY03, vBotXY03.Length, False)
                    mXY30 = New clsMatrix(vBotXY03, vBotXY03.Length, True)
                    AddBall(New clsBall(bal, mXY03))
                    AddBall(New clsBall(mBall(mintNBall - 1), mXY03))
                    AddBall(New clsBall(bal, mXY30))
                    AddBall(New clsBall(mBall(mintNBall - 1), mXY30))

                ' Visibility is a shared flag of clsBall, so every ball disappears at once; a
                ' Balls_Visible task follows with dblTime = 2.
                Case clsBonus.menuType.BallsInvisible
                    'invisible balls:
                    DeleteTasks(clsTask.menuType.Balls_Visible)
                    clsBall.mblnVisible = False
                    dblTime = 2
                    AddTask(New clsTask(vGame, Me, clsTask.menuType.Balls_Visible, vdtmCurrent, dblTime, Nothing, Nothing))

                ' Only the catching bat is paralysed; its Bat_Unparalyse task follows with dblTime
                ' = 3.
                Case clsBonus.menuType.BatParalyze
                    'paralyze bat:
                    DeleteTasks(clsTask.menuType.Bat_Unparalyse, vBat)
                    vBat.mblnParalysed = True
                    dblTime = 3
                    AddTask(New clsTask(vGame, Me, clsTask.menuType.Bat_Unparalyse, vdtmCurrent, dblTime, vBat, Nothing))

                ' One ball gets mintBreakBricks = 12, while BallsBreakBricks gives every ball 8.
                ' In Refresh, a value above 0 makes Multiple bricks take two touches per ball hit.
                Case clsBonus.menuType.BallBreaksBricks
                    'ball breaks bricks
                    If bal Is Nothing Then Exit Sub
                    bal.mintBreakBricks = 12

                Case clsBonus.menuType.BallsBreakBricks
                    'balls break bricks
                    For intPos = 0 To mintNBall - 1
                        mBall(intPos).mintBreakBricks = 8
                    Next intPos

                ' Two Bat_Length_Change tasks for this bat: one from the current half-length to 3,
                ' and one with 11 passed where the first has 0, from 3 back to 2. BatSmaller does
                ' the same with 1.3 and 8.
                Case clsBonus.menuType.BatLarger
                    'larger bat:
                    DeleteTasks(clsTask.menuType.Bat_Length_Change, vBat)
                    AddTask(New clsTask(vGame, Me, clsTask.menuType.Bat_Length_Change, vdtmCurrent, 0, 1, vBat, Nothing, vBat.mdblHalfLength, 3))
                    AddTask(New clsTask(vGame, Me, clsTask.menuType.Bat_Length_Change, vdtmCurrent, 11, 1, vBat, Nothing, 3, 2))

                Case clsBonus.menuType.BatSmaller
                    'smaller bat:
                    DeleteTasks(clsTask.menuType.Bat_Length_Change, vBat)
                    AddTask(New clsTask(vGame, Me, clsTask.menuType.Bat_Length_Change, vdtmCurrent, 0, 1, vBat, Nothing, vBat.mdblHalfLength, 1.3))
                    AddTask(New clsTask(vGame, Me, clsTask.menuType.Bat_Length_Change, vdtmCurrent, 8, 1, vBat, Nothing, 1.3, 2))

                ' Two radius tasks for all balls: one from ball 0's radius to 0.49, and one with
                ' 11 passed where the first has 0, from 0.49 to 0.35. Pending radius-change and
                ' radius-pulse tasks are cleared first. BallsSmaller uses 0.2 and 8 instead.
                Case clsBonus.menuType.BallsLarger
                    'larger balls:
                    If mintNBall = 0 Then Exit Sub
                    DeleteTasks(clsTask.menuType.Balls_Radius_Change)
                    DeleteTasks(clsTask.menuType.Balls_Radius_Pulse)
                    AddTask(New clsTask(vGame, Me, clsTask.menuType.Balls_Radius_Change, vdtmCurrent, 0, 1, Nothing, Nothing, mBall(0).mdblRadius, 0.49))
                    AddTask(New clsTask(vGame, Me, clsTask.menuType.Balls_Radius_Change, vdtmCurrent, 11, 1, Nothing, Nothing, 0.49, 0.35))

                Case clsBonus.menuType.BallsSmaller
                    'smaller balls:
                    If mintNBall = 0 Then Exit Sub
                    DeleteTasks(clsTask.menuType.Balls_Radius_Change)
                    DeleteTasks(clsTask.menuType.Balls_Radius_Pulse)
                    AddTask(New clsTask(vGame, Me, clsTask.menuType.Balls_Radius_Change, vdtmCurrent, 0, 1, Nothing, Nothing, mBall(0).mdblRadius, 0.2))
                    AddTask(New clsTask(vGame, Me, clsTask.menuType.Balls_Radius_Change, vdtmCurrent, 8, 1, Nothing, Nothing, 0.2, 0.35))

                ' Two trap-to-wall tasks: one from clsWall.mdblTrapToWall to 1, and one with 8
                ' passed where the first has 0, from 1 to 0.
                Case clsBonus.menuType.TrapsToWalls
                    'traps to walls
                    DeleteTasks(clsTask.menuType.TrapToWall)
                    AddTask(New clsTask(vGame, Me, clsTask.menuType.TrapToWall, vdtmCurrent, 0, 1, Nothing, Nothing, clsWall.mdblTrapToWall, 1))
                    AddTask(New clsTask(vGame, Me, clsTask.menuType.TrapToWall, vdtmCurrent, 8, 1, Nothing, Nothing, 1, 0))

                ' Arms the catching bat with 20 plain bullets; the missile bonus gives 3 missiles
                ' and the super-missile bonus 1.
                Case clsBonus.menuType.BatFiresBullets
                    'bat fires bullets (machine gun)
                    vBat.ActivateArms(clsBullet.menuType.Bullet, 20, vArgs, vdtmCurrent)

                Case clsBonus.menuType.BatFiresMissiles
                    'bat fires missiles
                    vBat.ActivateArms(clsBullet.menuType.Missile, 3, vArgs, vdtmCurrent)

                Case clsBonus.menuType.BatFiresSuperMissiles
                    'bat fires super missile
                    vBat.ActivateArms(clsBullet.menuType.SuperMissile, 1, vArgs, vdtmCurrent)

                ' The level is not ended here; a FinishLevel task for this bat is queued instead.
                Case clsBonus.menuType.ScreenFinish
                    'screen finish
                    AddTask(New clsTask(vGame, Me, clsTask.menuType.FinishLevel, vdtmCurrent, 0, 3, vBat, Nothing, 0, 1))

                ' Glue is switched on at once, and its Bat_NoGlue task, queued with 15, replaces
                ' any earlier one for this bat.
                Case clsBonus.menuType.BatGlues
                    'glued balls by touching them with bat
                    vBat.mblnGlue = True
                    DeleteTasks(clsTask.menuType.Bat_NoGlue, vBat)
                    AddTask(New clsTask(vGame, Me, clsTask.menuType.Bat_NoGlue, vdtmCurrent, 15, vBat, Nothing))

                ' The rotation rate is drawn between 2 and 8 and given a random sign at 50 %, for
                ' example 5.3 or −5.3. A Balls_Stop_Rotate task for this ball, queued with 7,
                ' replaces any earlier one; BallsRotate does the same for every ball.
                Case clsBonus.menuType.BallRotate
                    'rotate one ball
                    If bal Is Nothing Then Exit Sub
                    bal.mdblRotateAnglePerSec = RndDbl(2, 8)
                    If RndBool(50 / 100) Then
                        bal.mdblRotateAnglePerSec = -bal.mdblRotateAnglePerSec
                    End If
                    DeleteTasks(clsTask.menuType.Balls_Stop_Rotate, , bal)
                    AddTask(New clsTask(vGame, Me, clsTask.menuType.Balls_Stop_Rotate, vdtmCurrent, 7, Nothing, bal))

                Case clsBonus.menuType.BallsRotate
                    'rotate all balls
                    If mintNBall = 0 Then Exit Sub
                    For i = 0 To mintNBall - 1
                        mBall(i).mdblRotateAnglePerSec = RndDbl(2, 8)
                        If RndBool(50 / 100) Then
                            mBall(i).mdblRotateAnglePerSec = -mBall(i).mdblRotateAnglePerSec
                        End If
                    Next i
                    DeleteTasks(clsTask.menuType.Balls_Stop_Rotate)
                    AddTask(New clsTask(vGame, Me, clsTask.menuType.Balls_Stop_Rotate, vdtmCurrent, 7, Nothing, Nothing))

                ' A random value t between 4 and 8 is passed as −t and t to a Balls_Serpents task.
                ' Pending serpent and stop-rotate tasks for this ball are cleared first;
                ' BallsSerpents does the same for all balls.
                Case clsBonus.menuType.BallSerpents
                    'serpent one ball
                    If bal Is Nothing Then Exit Sub
                    dblTimeBall = RndDbl(4, 8)
                    DeleteTasks(clsTask.menuType.Balls_Serpents, , bal)
                    DeleteTasks(clsTask.menuType.Balls_Stop_Rotate, , bal)
                    AddTask(New clsTask(vGame, Me, clsTask.menuType.Balls_Serpents, vdtmCurrent, 0, 7, Nothing, bal, 0, -dblTimeBall, dblTimeBall, 0, 0.7))

                Case clsBonus.menuType.BallsSerpents
                    'serpent all balls
                    If mintNBall = 0 Then Exit Sub
                    dblBonusBatTime = RndDbl(4, 8)
                    DeleteTasks(clsTask.menuType.Balls_Serpents)
                    DeleteTasks(clsTask.menuType.Balls_Stop_Rotate)
                    AddTask(New clsTask(vGame, Me, clsTask.menuType.Balls_Serpents, vdtmCurrent, 0, 7, Nothing, Nothing, 0, -dblBonusBatTime, dblBonusBatTime, 0, 0.7))

                ' One Balls_Radius_Pulse task, starting from ball 0's radius and given 0.2, 0.49,
                ' 0.35 and 1.2 with 9.6 passed as its span, replaces all pending radius tasks.
                Case clsBonus.menuType.BallsRadiusPulse
                    'radius pulse
                    If mintNBall = 0 Then Exit Sub
                    DeleteTasks(clsTask.menuType.Balls_Radius_Change)
                    DeleteTasks(clsTask.menuType.Balls_Radius_Pulse)
                    AddTask(New clsTask(vGame, Me, clsTask.menuType.Balls_Radius_Pulse, vdtmCurrent, 0, 9.6, Nothing, Nothing, mBall(0).mdblRadius, 0.2, 0.49, 0.35, 1.2))

                ' Clears the length-change and pulse tasks of every bat, not only this one, before
                ' starting this bat's pulse.
                Case clsBonus.menuType.BatLengthPulse
                    'Bat size pulse
                    DeleteTasks(clsTask.menuType.Bat_Length_Change)
                    DeleteTasks(clsTask.menuType.Bat_Length_Pulse)
                    AddTask(New clsTask(vGame, Me, clsTask.menuType.Bat_Length_Pulse, vdtmCurrent, 0, 10, vBat, Nothing, vBat.mdblHalfLength, 1.3, 3, 2, 2))

                ' The inverted flag flips the key direction in Refresh; the region is invalidated
                ' so the bat is redrawn, and the reverting task is queued with 10.
                Case clsBonus.menuType.BatDirectionInverted
                    'bat direction inverted
                    DeleteTasks(clsTask.menuType.Bat_Stop_Invert_Direction, vBat)
                    vBat.mblnInvertDirection = True
                    vBat.InvalidateRegion(vArgs)
                    AddTask(New clsTask(vGame, Me, clsTask.menuType.Bat_Stop_Invert_Direction, vdtmCurrent, 10, vBat, Nothing))

                ' For the task's span, set with 12, balls touched by this bat take mblnWeak. In
                ' Refresh a weakened ball bounces off Soft bricks without breaking them.
                Case clsBonus.menuType.BatWeakensBalls
                    'weaken ball when touching bat (chance to destroy brick without direction change)
                    DeleteTasks(clsTask.menuType.Bat_Stop_Weaken_Balls, vBat)
                    vBat.mblnWeakenBalls = True
                    vBat.InvalidateRegion(vArgs)
                    AddTask(New clsTask(vGame, Me, clsTask.menuType.Bat_Stop_Weaken_Balls, vdtmCurrent, 12, vBat, Nothing))

                Case clsBonus.menuType.PlayersExtraLife
                    'player extra ball
                    vGame.mPlayers.IncreaseLives()

                ' The player's double-score flag is set directly. A Player_Double_Score task,
                ' queued with 0 and 10, and a Player_Double_Score_Stop task, queued with 10,
                ' replace the earlier ones for that player.
                Case clsBonus.menuType.PlayerDoubleScore
                    'player's bat double score
                    DeleteTasks(clsTask.menuType.Player_Double_Score, , , vBat.mintPlayer)
                    DeleteTasks(clsTask.menuType.Player_Double_Score_Stop, , , vBat.mintPlayer)
                    vGame.mPlayers.mPlayer(vBat.mintPlayer).mblnDoubleScore = True
                    AddTask(New clsTask(vGame, Me, clsTask.menuType.Player_Double_Score, vdtmCurrent, 0, 10, vBat, Nothing, 0.5, 0.3, 0.7, 0.5, 1))
                    AddTask(New clsTask(vGame, Me, clsTask.menuType.Player_Double_Score_Stop, vdtmCurrent, 10, vBat, Nothing))

                ' Bat speed is halved through mdblSpeedFac, which Refresh multiplies into every
                ' key speed; a Bat_Speed_Normalize task follows with dblTime = 5.
                Case clsBonus.menuType.BatSlower
                    'bat slower
                    DeleteTasks(clsTask.menuType.Bat_Speed_Normalize, vBat)
                    vBat.mdblSpeedFac = 1 / 2
                    dblTime = 5
                    AddTask(New clsTask(vGame, Me, clsTask.menuType.Bat_Speed_Normalize, vdtmCurrent, dblTime, vBat, Nothing))
            End Select
        End Sub

        ''' <summary>
        ''' Records when the pause began. Without a bonus contact the state becomes Paused; with
        ''' one, the contact is stored and the state becomes BonusHit. Refresh stays idle in both
        ''' until the state is changed to PauseCompleted or BonusHandled.
        ''' </summary>
        Friend Sub Pause(ByVal vdtmPauseBegin As Date, Optional ByVal vNewBonusBatCollisionTask As clsBonusBatCollisionTask = Nothing)
            mdtmPaused = vdtmPauseBegin
            If vNewBonusBatCollisionTask Is Nothing Then
                meintState = menuState.Paused
            Else
                mBonusBatCollisionTask = vNewBonusBatCollisionTask
                meintState = menuState.BonusHit
            End If
        End Sub

        ''' <summary>
        ''' Remembers which bonus hit which bat while play waits. mintLastAnswerPercentage is not
        ''' set by the constructor and stays 0 until assigned; Refresh passes it to SetBonus on
        ''' resume.
        ''' </summary>
        Friend Class clsBonusBatCollisionTask
            Friend mintBonusIndex As Integer
            Friend mintBatIndex As Integer
            Friend mintLastAnswerPercentage As Integer

            Friend Sub New(ByVal vintBonusIndex As Integer, ByVal vintBatIndex As Integer)
                mintBonusIndex = vintBonusIndex
                mintBatIndex = vintBatIndex
            End Sub
        End Class

        ''' <summary>
        ''' Kind of stationary object in a collision; Refresh's collision handling switches on these
        ''' values, with None (−1) outside the valid kinds.
        ''' </summary>
        Friend Enum menuFixObjType
            None = -1
            Bat = 0
            Brick = 1
            Wall = 2
            Glass = 3
            Transmitter = 4
        End Enum

        ''' <summary>
        ''' Kind of moving object in a collision, used the same way; None (−1) lies outside the
        ''' valid kinds.
        ''' </summary>
        Friend Enum menuMovingObjType
            None = -1
            Ball = 0
            Bonus = 1
            Bullet = 2
        End Enum

        ''' <summary>
        ''' Game flow. Fire moves ReadyToStart to Running. Pause moves Running to Paused or
        ''' BonusHit, and Finish moves it to Finished. Refresh returns early in Paused, BonusHit and
        ''' BonusWaiting, and turns PauseCompleted and BonusHandled back into Running.
        ''' </summary>
        Friend Enum menuState
            ReadyToStart
            Running
            Paused
            PauseCompleted
            BonusHit
            BonusWaiting
            BonusHandled
            Finished
        End Enum
    End Class
End Namespace
