' Runs one game session on a panel that holds an info picture box above a screen picture box. The
' constructor wires the mouse and paint handlers, CallShow restores a saved mission or builds a
' new map, and StartTimer enables the frame timer whose Tick handler refreshes the current screen.
' The hosting form forwards key events to Form_KeyDown and Form_KeyUp, which either move the
' selection on the map or set per-player key flags on the current screen. mMap, mCurScreen,
' mPlayers and mPaintArgs are shared by all of these, and SetPaintFac must run after mCurScreen is
' set so the pixel scale matches that screen's size. Dispose calls SaveMission before it tears
' anything down.
Option Compare Binary
Option Explicit On 
Option Strict On
Namespace BreakOut
Friend Class clsGame

    ''' <summary>
    ''' Chooses which host form timNextFrame_Tick notifies on a bonus hit: Training calls
    ''' frmTraining.AskNextVoc and Connect calls frmConnect.AskNextVoc.
    ''' </summary>
    Friend Enum menuClient
        Training
        Connect
    End Enum

    Friend Const mblnUSE_PHOTOS As Boolean = False

    'Borders on all four sides on the Game Panel:
    Private Const mintBORDER_L As Integer = 0
    ''' <summary>
    ''' SetPaintFac subtracts these margins from the panel's client size and adds them back as
    ''' offsets, so at zero the picture boxes may reach the panel edges.
    ''' </summary>
    Private Const mintBORDER_R As Integer = 0
    Private Const mintBORDER_T As Integer = 0
    Private Const mintBORDER_B As Integer = 0

    'Free gap between the Info Picturebox and the Screen Picturebox.
    Private Const mintGAP_INFO As Integer = 2
    'If the game field is stretched to the maximum so that it nearly fills the entire monitor,
    'then the game is very easy.

    Private Const mintPIXELS_PER_FIELD_MIN As Integer = 6
    ''' <summary>
    ''' SetPaintFac clamps the field size to this range. On a tiny panel each field still gets 6
    ''' pixels and the picture boxes can then be larger than the panel; on a huge panel a field
    ''' never exceeds 100 pixels.
    ''' </summary>
    Private Const mintPIXELS_PER_FIELD_MAX As Integer = 100

    'This timer generates the Events that lead to the next frame.
    Friend WithEvents timNextFrame As New Timer

    ''' <summary>
    ''' Set once by the constructor and read only when a bonus hit must be handed to a host form.
    ''' </summary>
    Private meintClient As menuClient
    Private pnlGame As Panel
    Private picScreen As PictureBox
    Private picInfo As PictureBox

    Private ToolTip1 As System.Windows.Forms.ToolTip

    Private mHighscore As clsHighscore
    ''' <summary>
    ''' CallShow resets this to Cancelled each time it runs.
    ''' </summary>
    Friend meintResult As menuResult
    ''' <summary>
    ''' Path of the mission file that LoadMission reads, SaveMission writes and the victory branch
    ''' passes to SecureKill.
    ''' </summary>
    Friend mstrMissionPF As String

    'FPS test:
    Friend Const mdblMAX_REFRESH_RATE As Double = 200
    ''' <summary>
    ''' mintIRefreshFPS counts ticks that really refresh; when it reaches this value it goes back to
    ''' zero and mdtmRefreshFPSStart restarts at Now.
    ''' </summary>
    Friend Const mintREFRESH_FPS_RATE As Integer = 10
    Friend mintIRefreshFPS As Integer
    Friend mdtmRefreshFPSStart As Date

    Friend mPlayers As clsPlayers

    'When not all screens of the current map have been won (mMap.AllScreensCompleted = False),
    'then mblnShowMap is True if PL1 has blocked the global map and PL2 is playing on a Map Subscreen.
    Friend mblnShowMap As Boolean
    ''' <summary>
    ''' Grid of screens; mCurScreen is the one of its screens being played, or selected while the
    ''' map is shown.
    ''' </summary>
    Friend mMap As clsMap
    Friend mCurScreen As clsScreen

    ''' <summary>
    ''' Drawing helper shared by the screen, the map and the players; SetPaintFac gives it the
    ''' pixels per field.
    ''' </summary>
    Friend mPaintArgs As clsPaintArgs

    'Cheat with the Plus key which is not disabled with DisableKeys.
    Private mblnCheatKeyDown As Boolean

    ''' <summary>
    ''' KeyLock returns True for this many seconds after a bonus pause; SetOptions overwrites both
    ''' defaults from the user options.
    ''' </summary>
    Friend mdblBONUS_BAT_COLLISION_KEY_LOCK_s As Double = 1
    Friend mdblBONUS_HANDLED_SLEEP_s As Double = 0.5

    ''' <summary>
    ''' Shared, so every instance uses the same bindings. Player 2 has a numpad set and an
    ''' alternative letter set, and both handlers check both sets.
    ''' </summary>
    Friend Shared mkeyPL1_UP As Keys = Keys.Up
    Friend Shared mkeyPL1_DOWN As Keys = Keys.Down
    Friend Shared mkeyPL1_LEFT As Keys = Keys.Left
    Friend Shared mkeyPL1_RIGHT As Keys = Keys.Right
    Friend Shared mkeyPL1_FIRE As Keys = Keys.ControlKey

    Friend Shared mkeyPL2_UP As Keys = Keys.NumPad8
    Friend Shared mkeyPL2_DOWN As Keys = Keys.NumPad5
    Friend Shared mkeyPL2_LEFT As Keys = Keys.NumPad4
    Friend Shared mkeyPL2_RIGHT As Keys = Keys.NumPad6
    Friend Shared mkeyPL2_FIRE As Keys = Keys.NumPad0
    Friend Shared mkeyPL2_UP_ALT As Keys = Keys.E
    Friend Shared mkeyPL2_DOWN_ALT As Keys = Keys.D
    Friend Shared mkeyPL2_LEFT_ALT As Keys = Keys.S
    Friend Shared mkeyPL2_RIGHT_ALT As Keys = Keys.F
    Friend Shared mkeyPL2_FIRE_ALT As Keys = Keys.Space

    ''' <summary>
    ''' While this key is held, mblnCheatKeyDown is True, and a right click on the screen finishes
    ''' the current screen.
    ''' </summary>
    Private Shared mkeyCHEAT As Keys = Keys.Oemplus


    ''' <summary>
    ''' Only stores references and registers handlers. No map or screen exists until CallShow runs,
    ''' which is why the paint handler checks mCurScreen for Nothing.
    ''' </summary>
    Friend Sub New(ByVal veintClient As menuClient, ByVal vpnlGameBackground As Panel, ByVal vpicScreen As PictureBox, ByVal vpicInfo As PictureBox, ByVal vToolTip As System.Windows.Forms.ToolTip, _
                  ByVal vstrDefaultUserName As String)

        meintClient = veintClient

        pnlGame = vpnlGameBackground
        picScreen = vpicScreen
        picInfo = vpicInfo

        ToolTip1 = vToolTip

        ' Requests very frequent ticks; the tick handler itself skips any refresh closer than 5 ms
        ' to the previous one.
        timNextFrame.Interval = 2
        ' Seeds VB's Rnd generator from the system timer.
        Randomize()
        mblnShowMap = False

        ' Placeholder scale of 1 by 1; SetPaintFac replaces it once a screen exists.
        mPaintArgs = New clsPaintArgs(vpicScreen, 1, 1)
        mCurScreen = Nothing
        mPlayers = New clsPlayers(picInfo, ToolTip1, mPaintArgs, vstrDefaultUserName)

        AddHandler picScreen.MouseDown, AddressOf picScreen_MouseDown
        AddHandler picScreen.Paint, AddressOf picScreen_Paint

        AddHandler picInfo.MouseDown, AddressOf picInfo_MouseDown
        AddHandler picInfo.MouseMove, AddressOf picInfo_MouseMove
        AddHandler picInfo.Paint, AddressOf picInfo_Paint
    End Sub

    ''' <summary>
    ''' Restores the saved mission only when loading is requested, a path is given and LoadMission
    ''' returns 0; otherwise it creates a new map and resets the players. A finished screen opens
    ''' the map view; any other screen gets a new ball. The game only moves after the caller runs
    ''' StartTimer.
    ''' </summary>
    Friend Function CallShow(ByVal vstrMissionPF As String, ByVal vblnLoadMissionIfExists As Boolean, ByVal vHighscore As clsHighscore) As menuResult
        Dim blnExists As Boolean

        mstrMissionPF = vstrMissionPF
        mHighscore = vHighscore

        ' LoadMission returns 0 on success and -1 when the file is missing or cannot be read, so
        ' blnExists means a saved mission was restored.
        If vblnLoadMissionIfExists And Not String.IsNullOrEmpty(vstrMissionPF) Then
            blnExists = (LoadMission(vstrMissionPF) = 0)
        End If
        If Not blnExists Then
            mMap = New clsMap
            mPlayers.NewGame()
        End If
        ' After a load, LoadMission has already set the screen from the saved map position, so the
        ' map's InitScreen is used only for a new map.
        If mCurScreen Is Nothing Then
            SetCurScreen(mMap.InitScreen)
        End If
        If blnExists Then
            ' Only a restored screen gets SetPhotoPos.
            mCurScreen.SetPhotoPos()
        End If
        mPlayers.RefreshInfo()
        ' Scaling reads mCurScreen's size in fields, so it must follow the screen selection above.
        SetPaintFac()
        ' A restored mission can point at a screen that is already finished; the map is then shown
        ' so the players can pick another screen.
        If mCurScreen.meintState = clsScreen.menuState.Finished Then
            mblnShowMap = True
        Else
            mCurScreen.NewBall(mPlayers, mPaintArgs)
        End If
        meintResult = menuResult.Cancelled
    End Function

    ''' <summary>
    ''' A right click acts only while the cheat key is held (Form_KeyDown sets the flag, Form_KeyUp
    ''' clears it) and only while a screen is being played rather than the map.
    ''' </summary>
    Private Sub picScreen_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        If e.Button = MouseButtons.Right Then
            If mblnCheatKeyDown = False Then Exit Sub
            If Not mblnShowMap AndAlso Not mCurScreen Is Nothing Then
                mCurScreen.Finish()
            End If
        End If
    End Sub

    ''' <summary>
    ''' The map is drawn after the screen, so it covers the screen whenever mblnShowMap is True.
    ''' </summary>
    Private Sub picScreen_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs)
        If Not mCurScreen Is Nothing Then
            mCurScreen.Paint(e.Graphics, mPaintArgs)
        End If
        If mblnShowMap Then
            mMap.Paint(e.Graphics, mPaintArgs)
        End If
    End Sub


    'Refresh frame:
    Private Sub timNextFrame_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles timNextFrame.Tick
        ' Static, so it keeps its value between ticks; a tick that arrives while Refresh or the
        ' bonus notification is still running returns at once.
        Static blnREFRESH_BUSY As Boolean
        Dim dblSecondsSinceLastRefresh As Double

        If mCurScreen Is Nothing Then Exit Sub
        If blnREFRESH_BUSY Then Exit Sub

        ' Runs once per won screen: the map cell is marked completed and the map view opens, and
        ' because mblnShowMap is then True this branch is not entered again.
        If mCurScreen.meintState = clsScreen.menuState.Finished And Not mblnShowMap Then
            mMap.CurMapScreen.mblnCompleted = True
            mblnShowMap = True

            ' Whole map won: every player with a positive score is asked for a name and added to
            ' the highscore. The mission path then goes to SecureKill, and CallShow starts a new
            ' map with loading switched off, so the old mission is not restored.
            If mMap.AllScreensCompleted Then
                Dim dtmVictory As DateTime = Now

                ' Repaints the screen behind the name prompts.
                picScreen.Invalidate()
                Dim intPL As Integer

                If Not mHighscore Is Nothing Then
                    For intPL = 0 To mPlayers.mintNPlayer - 1
                        With mPlayers.mPlayer(intPL)
                            If .mdblScore > 0 Then
                                Dim strName As String = InputBox(Tx(Ty("Herzlichen Glückwunsch, ~1! Bitte geben Sie Ihren Namen für die Highscore-Liste ein:§09542§"), .mstrName), Ty("Spiel beendet§09543§"), .mstrDefaultUserName)
                                .mstrName = strName
                                ' The entry records the map name, its screen count, the entered
                                ' name, the score, the map's creation time and the victory time.
                                mHighscore.Add(New clsHighscoreEntry(mMap.mstrName, mMap.ScreenCount, strName, .mdblScore, mMap.mdtmCreated, dtmVictory))
                            End If
                        End With
                    Next
                End If

                SecureKill(mstrMissionPF)
                ' The timer is stopped and all state is cleared before CallShow, because CallShow
                ' picks a new screen only when mCurScreen is Nothing; StartTimer(0) then turns
                ' ticks back on.
                timNextFrame.Enabled = False
                SetCurScreen(Nothing)
                mblnShowMap = False
                mMap = Nothing
                CallShow(mstrMissionPF, False, mHighscore)
                StartTimer(0)
                ' The new screen is not refreshed during this tick.
                Exit Sub
            End If
        End If
        ' Throttle: if, say, only 0.003 s have passed since the screen's last refresh, this tick
        ' is ignored.
        dblSecondsSinceLastRefresh = Now.Subtract(mCurScreen.mdtmLastRefresh).TotalSeconds
        If dblSecondsSinceLastRefresh < 0.005 Then
            Exit Sub
        End If
        ' Set before Refresh and cleared only after the host form has been notified, so
        ' overlapping ticks are rejected.
        blnREFRESH_BUSY = True
        mintIRefreshFPS = mintIRefreshFPS + 1 'test refresh rate
        If mintIRefreshFPS >= mintREFRESH_FPS_RATE Then
            If mdtmRefreshFPSStart > DtmMinValue() Then
            End If
            mintIRefreshFPS = 0
            mdtmRefreshFPSStart = Now
        End If
        mCurScreen.Refresh(mPaintArgs, Me)
        ' A bonus hit stops play. The state becomes BonusWaiting, held keys are cleared so no
        ' movement carries over, and the host form's AskNextVoc is called. StartTimer later moves
        ' the state to BonusHandled.
        If mCurScreen.meintState = clsScreen.menuState.BonusHit Then
            mCurScreen.meintState = clsScreen.menuState.BonusWaiting
            mCurScreen.mKeys.Clear()
            Select Case meintClient
                Case menuClient.Training
                    frmTraining.AskNextVoc(True)
                Case menuClient.Connect
                    frmConnect.AskNextVoc(True)
                Case Else
                    UnexpectedCase("")
            End Select
        End If
        blnREFRESH_BUSY = False
    End Sub


    ''' <summary>
    ''' Resumes play. A pending bonus state becomes BonusHandled, and the answer percentage is
    ''' handed to the collision task if one exists; a Paused screen becomes PauseCompleted; any
    ''' other state is left as it is. The panel is brought to the front first.
    ''' </summary>
    Friend Sub StartTimer(ByVal vintLastAnswerPercentage As Integer)
        BringToFront()

        If Not mCurScreen Is Nothing Then
            Select Case mCurScreen.meintState
                Case clsScreen.menuState.BonusHit, clsScreen.menuState.BonusWaiting
                    If Not mCurScreen.mBonusBatCollisionTask Is Nothing Then
                        mCurScreen.mBonusBatCollisionTask.mintLastAnswerPercentage = vintLastAnswerPercentage
                    End If
                    mCurScreen.meintState = clsScreen.menuState.BonusHandled
                Case clsScreen.menuState.Paused
                    mCurScreen.meintState = clsScreen.menuState.PauseCompleted
            End Select
        End If
        timNextFrame.Enabled = True
    End Sub
    Friend Sub StopTimer()
        timNextFrame.Enabled = False
    End Sub
    ''' <summary>
    ''' Shows the panel and raises it above its siblings.
    ''' </summary>
    Friend Sub BringToFront()
        pnlGame.Visible = True
        pnlGame.BringToFront()
    End Sub
    ''' <summary>
    ''' Hides the panel; the timer keeps its current state.
    ''' </summary>
    Friend Sub SendToBack()
        pnlGame.Visible = False
    End Sub

    ''' <summary>
    ''' Called by the host form; it is not registered in this class. Alt combinations are ignored.
    ''' In map view, the direction keys of either player move the selection, and any fire key or
    ''' Enter enters the selected screen. During play, keys set flags for player 0 or player 1 in
    ''' mCurScreen.mKeys and are marked handled.
    ''' </summary>
    Friend Sub Form_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        Dim blnKeyWasUsed As Boolean
        Dim NewScreen As clsScreen

        If mPlayers Is Nothing Then Exit Sub
        If e.Alt Then Exit Sub
        ' The cheat key is recorded before the Escape and map checks, so it works in both views.
        If e.KeyCode = mkeyCHEAT Then
            mblnCheatKeyDown = True
        End If
        ' Escape is left unhandled for the host form.
        If e.KeyCode = Keys.Escape Then Exit Sub

        If mblnShowMap Then
            NewScreen = Nothing
            Select Case e.KeyCode
                Case mkeyPL1_UP, mkeyPL2_UP, mkeyPL2_UP_ALT
                    NewScreen = mMap.MoveUp
                    e.Handled = True
                Case mkeyPL1_DOWN, mkeyPL2_DOWN, mkeyPL2_DOWN_ALT
                    NewScreen = mMap.MoveDown
                    e.Handled = True
                Case mkeyPL1_LEFT, mkeyPL2_LEFT, mkeyPL2_LEFT_ALT
                    NewScreen = mMap.MoveLeft
                    e.Handled = True
                Case mkeyPL1_RIGHT, mkeyPL2_RIGHT, mkeyPL2_RIGHT_ALT
                    NewScreen = mMap.MoveRight
                    e.Handled = True
                ' Fire leaves the map only if the selected screen is not finished; on a finished
                ' screen the map stays open.
                Case mkeyPL1_FIRE, mkeyPL2_FIRE, mkeyPL2_FIRE_ALT, Keys.Enter
                    If mCurScreen.meintState <> clsScreen.menuState.Finished Then
                        mblnShowMap = False
                        mCurScreen.NewBall(mPlayers, mPaintArgs)
                        e.Handled = True
                    End If
                ' The cheat key does nothing here, and e.Handled stays False.
                Case mkeyCHEAT
                Case Else
            End Select
            ' When a Move call returns a screen, an unfinished screen starts at once with a new
            ' ball, while a finished one keeps the map open with the new selection.
            If Not NewScreen Is Nothing Then
                SetCurScreen(NewScreen)
                If mCurScreen.meintState <> clsScreen.menuState.Finished Then
                    mblnShowMap = False
                    mCurScreen.NewBall(mPlayers, mPaintArgs)
                End If
                picScreen.Invalidate()
            End If
            ' In map view no key reaches the player flags.
            Exit Sub
        End If

        'Left-Right-Up-Down on screen:
        If mCurScreen Is Nothing Then Exit Sub
        ' Assumed used; Case Else resets it, so unknown keys stay unhandled.
        blnKeyWasUsed = True
        Select Case e.KeyCode
            Case mkeyPL1_UP
                mCurScreen.mKeys(mPlayers, 0) = True 'Player 1
            Case mkeyPL1_DOWN
                mCurScreen.mKeys.Down(mPlayers, 0) = True 'Player 1
            Case mkeyPL1_LEFT
                mCurScreen.mKeys.Left(mPlayers, 0) = True 'Player 1
            Case mkeyPL1_RIGHT
                mCurScreen.mKeys.Right(mPlayers, 0) = True 'Player 1
            Case mkeyPL1_FIRE
                mCurScreen.mKeys.Fire(mPlayers, 0) = True 'Player 1
            ' The numpad binding and the letter binding both drive player 2.
            Case mkeyPL2_UP, mkeyPL2_UP_ALT
                mCurScreen.mKeys(mPlayers, 1) = True 'Player 2
            Case mkeyPL2_DOWN, mkeyPL2_DOWN_ALT
                mCurScreen.mKeys.Down(mPlayers, 1) = True 'Player 2
            Case mkeyPL2_LEFT, mkeyPL2_LEFT_ALT
                mCurScreen.mKeys.Left(mPlayers, 1) = True 'Player 2
            Case mkeyPL2_RIGHT, mkeyPL2_RIGHT_ALT
                mCurScreen.mKeys.Right(mPlayers, 1) = True 'Player 2
            Case mkeyPL2_FIRE, mkeyPL2_FIRE_ALT
                mCurScreen.mKeys.Fire(mPlayers, 1) = True 'Player 2
            Case Else
                blnKeyWasUsed = False
        End Select
        If blnKeyWasUsed Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Mirrors Form_KeyDown by clearing the flags it set. The cheat flag is cleared before the map
    ''' check, so releasing the key in map view still resets it.
    ''' </summary>
    Friend Sub Form_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        Dim blnKeyWasUsed As Boolean

        If mPlayers Is Nothing Then Exit Sub

        If e.Alt Then Exit Sub
        If e.KeyCode = mkeyCHEAT Then
            mblnCheatKeyDown = False
        End If
        ' The map view reacts only to key presses, so releases are ignored there.
        If mblnShowMap Then
            Exit Sub
        End If
        If mCurScreen Is Nothing Then Exit Sub
        blnKeyWasUsed = True
        Select Case e.KeyCode
            Case mkeyPL1_UP
                mCurScreen.mKeys(mPlayers, 0) = False 'Player 1
            Case mkeyPL1_DOWN
                mCurScreen.mKeys.Down(mPlayers, 0) = False 'Player 1
            Case mkeyPL1_LEFT
                mCurScreen.mKeys.Left(mPlayers, 0) = False 'Player 1
            Case mkeyPL1_RIGHT
                mCurScreen.mKeys.Right(mPlayers, 0) = False 'Player 1
            Case mkeyPL1_FIRE
                mCurScreen.mKeys.Fire(mPlayers, 0) = False 'Player 1
            Case mkeyPL2_UP, mkeyPL2_UP_ALT
                mCurScreen.mKeys(mPlayers, 1) = False 'Player 2
            Case mkeyPL2_DOWN, mkeyPL2_DOWN_ALT
                mCurScreen.mKeys.Down(mPlayers, 1) = False 'Player 2
            Case mkeyPL2_LEFT, mkeyPL2_LEFT_ALT
                mCurScreen.mKeys.Left(mPlayers, 1) = False 'Player 2
            Case mkeyPL2_RIGHT, mkeyPL2_RIGHT_ALT
                mCurScreen.mKeys.Right(mPlayers, 1) = False 'Player 2
            Case mkeyPL2_FIRE, mkeyPL2_FIRE_ALT
                mCurScreen.mKeys.Fire(mPlayers, 1) = False 'Player 2
            Case Else
                blnKeyWasUsed = False
        End Select
        If blnKeyWasUsed Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' For use after the panel is resized: recomputes the scale and repaints the screen.
    ''' </summary>
    Friend Sub Layout()
        SetPaintFac()
        picScreen.Invalidate()
    End Sub

    ''' <summary>
    ''' Example: a 640 by 500 panel with a 30 pixel info box gives intWPix 640 and intHPix
    ''' 500-(30+2)=468. For a 40 by 30 field screen, 640\40=16 and 468\30=15, so each field gets 15
    ''' pixels. The offsets are Left (640-600)\2=20 and Top (468-450)\2=9, the info box goes to
    ''' (20,9) at width 600, and the screen goes to (20,41) at 600 by 450.
    ''' </summary>
    Private Sub SetPaintFac()
        Dim intPixelsPerField As Integer
        Dim intLeft As Integer
        Dim intTop As Integer
        Dim intWPix As Integer
        Dim intHPix As Integer

        If mPaintArgs Is Nothing Then Exit Sub
        If mCurScreen Is Nothing Then Exit Sub

        intWPix = pnlGame.ClientRectangle.Width - mintBORDER_L - mintBORDER_R
        intHPix = pnlGame.ClientRectangle.Height - (mintBORDER_T + picInfo.Height + mintGAP_INFO + mintBORDER_B)

        ' Integer division picks the largest whole field size that fits both dimensions.
        intPixelsPerField = MinInt(intWPix \ mCurScreen.mintSizeX, intHPix \ mCurScreen.mintSizeY)
        intPixelsPerField = MinMaxInt(intPixelsPerField, mintPIXELS_PER_FIELD_MIN, mintPIXELS_PER_FIELD_MAX)

        ' Centres the info box and the screen as one block within the free space.
        intLeft = mintBORDER_L + (intWPix - intPixelsPerField * mCurScreen.mintSizeX) \ 2
        intTop = mintBORDER_T + (intHPix - intPixelsPerField * mCurScreen.mintSizeY) \ 2

        picInfo.SetBounds(intLeft, intTop, intPixelsPerField * mCurScreen.mintSizeX, picInfo.Height)
        picScreen.SetBounds(intLeft, intTop + picInfo.Height + mintGAP_INFO, intPixelsPerField * mCurScreen.mintSizeX, intPixelsPerField * mCurScreen.mintSizeY)
        ' The same factor is used on both axes, so fields are square.
        mPaintArgs.SetPaintFac(intPixelsPerField, intPixelsPerField)
    End Sub

    ''' <summary>
    ''' Writes the file format number, the game version, the players and then the map, which is the
    ''' order LoadMission reads back. A fully completed map is not written; its path goes to
    ''' SecureKill instead. Errors go to ErrorMsg at High level instead of being thrown. mMap must
    ''' exist.
    ''' </summary>
    Private Sub SaveMission()
        Const cintFILE_FORMAT_NO As Integer = 10000
        Const cintGAME_VERSION_NO As Integer = 40050 ' Client/Server
        Dim objFileStream As System.IO.FileStream = Nothing
        Dim strMissionPF As String
        Dim srwWriter As System.IO.StreamWriter = Nothing

        strMissionPF = mstrMissionPF
        If mMap.AllScreensCompleted Then
            SecureKill(strMissionPF)
            Exit Sub
        End If
        Try

            CreateDirTree(strMissionPF, True)

            ' FileMode.Create replaces any existing file, and FileShare.None keeps it closed to
            ' others during the write.
            objFileStream = New System.IO.FileStream(strMissionPF, IO.FileMode.Create, IO.FileAccess.Write, IO.FileShare.None)
            srwWriter = New System.IO.StreamWriter(objFileStream, gencIO)

            srwWriter.WriteLine(DataStr(cintFILE_FORMAT_NO))
            srwWriter.WriteLine(DataStr(cintGAME_VERSION_NO))

            mPlayers.Save(srwWriter)

            mMap.Save(srwWriter)
        Catch ex As Exception
            ErrorMsg(genuErrorLevel.High, ex, strMissionPF, "")
        Finally
            SecureClose(srwWriter, objFileStream)
        End Try
        SecureClose(srwWriter, objFileStream)
    End Sub

    ''' <summary>
    ''' Returns 0 on success and -1 otherwise. The header lines are parsed as integers with 0 as the
    ''' default, and a file format number above 40050 is rejected. The players are read before the
    ''' map, as SaveMission wrote them, and the current screen is taken from the map's stored
    ''' position.
    ''' </summary>
    Private Function LoadMission(ByVal vstrMissionPF As String) As Integer
        Dim objFileStream As System.IO.FileStream = Nothing
        Dim srdReader As System.IO.StreamReader = Nothing
        If Not FileExists(vstrMissionPF) Then
            Return -1
        End If
        ' Starting at -1 means any exception leaves a failure result.
        LoadMission = -1
        Try

            objFileStream = New System.IO.FileStream(vstrMissionPF, IO.FileMode.Open, IO.FileAccess.Read, IO.FileShare.Read)
            srdReader = New System.IO.StreamReader(objFileStream, gencIO)

            Dim intGameVersionNo As Integer
            Dim intFileFormatNo As Integer

            intFileFormatNo = DataInt(srdReader.ReadLine, 0)
            intGameVersionNo = DataInt(srdReader.ReadLine, 0)
            If intFileFormatNo > 40050 Then Return -1

            mPlayers.Load(srdReader)

            ' The map constructor receives the game version read from the header.
            mMap = New clsMap(srdReader, intGameVersionNo)
            SetCurScreen(mMap.mScreen(mMap.mintCurMapPosX, mMap.mintCurMapPosY))
            LoadMission = 0
        Catch ex As Exception
            LoadMission = -1
        Finally
            SecureClose(srdReader, objFileStream)
        End Try
    End Function

    ''' <summary>
    ''' Saves first, while mMap still exists, so this expects CallShow to have created a map. It
    ''' then stops the timer, detaches the handlers and drops all references. Exceptions during
    ''' teardown are caught and ignored.
    ''' </summary>
    Friend Sub Dispose()
        SaveMission()
        timNextFrame.Enabled = False
        SetCurScreen(Nothing)
        mblnShowMap = False
        If Not mMap Is Nothing Then mMap.Dispose()
        mMap = Nothing
        Try
            RemoveHandler picScreen.MouseDown, AddressOf picScreen_MouseDown
            RemoveHandler picScreen.Paint, AddressOf picScreen_Paint

            RemoveHandler picInfo.MouseDown, AddressOf picInfo_MouseDown
            RemoveHandler picInfo.MouseMove, AddressOf picInfo_MouseMove
            RemoveHandler picInfo.Paint, AddressOf picInfo_Paint

            pnlGame = Nothing
            picScreen = Nothing
            picInfo = Nothing
            ToolTip1 = Nothing
            mHighscore = Nothing
            If Not mPlayers Is Nothing Then
                mPlayers.Dispose()
                mPlayers = Nothing
            End If
            If Not mMap Is Nothing Then
                mMap.Dispose()
                mMap = Nothing
            End If
            mCurScreen = Nothing
            mPaintArgs = Nothing
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Every change of mCurScreen in this class goes through here; callers set mblnShowMap and the
    ''' scaling themselves.
    ''' </summary>
    Private Sub SetCurScreen(ByVal vScreen As clsScreen)
        mCurScreen = vScreen
        If mCurScreen Is Nothing Then

        Else

        End If
    End Sub

    ''' <summary>
    ''' A click on the key area toggles the show-keys option, saves it when both gOptionsOpt and
    ''' gUser exist, and redraws the info box. Otherwise a click on a player-count area sets the
    ''' number of players and calls clsTask.SwapPlayers for the current screen; a result of zero or
    ''' less means nothing was hit.
    ''' </summary>
    Private Sub picInfo_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        Dim intPL As Integer

        If mPlayers.Info_MouseOnKeys(sender, e) Then
            If Not gOptionsOpt Is Nothing And Not gUser Is Nothing Then
                gOptionsOpt.mblnTrazShowKeys = Not gOptionsOpt.mblnTrazShowKeys
                gOptionsOpt.Save(gInstallInfo, clsFile.menuLocation.Personal, gUser)
            End If
            mPlayers.RefreshInfo()
            Exit Sub
        End If

        intPL = mPlayers.Info_PlayerCountOfMousePos(sender, e)
        If intPL <= 0 Then Exit Sub
        mPlayers.mintNPlayer = intPL
        If Not mCurScreen Is Nothing Then

            clsTask.SwapPlayers(Me, mCurScreen, mPaintArgs, Date.MinValue)

        End If
        mPlayers.RefreshInfo()
    End Sub

    ''' <summary>
    ''' Hover handling is passed to mPlayers.
    ''' </summary>
    Private Sub picInfo_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        If mPlayers Is Nothing Then Exit Sub
        mPlayers.Info_MouseOver(sender, e)
    End Sub

    ''' <summary>
    ''' Skipped until both the paint helper and the players exist.
    ''' </summary>
    Private Sub picInfo_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs)
        If mPaintArgs Is Nothing Or mPlayers Is Nothing Then Exit Sub
        mPlayers.Info_Paint(sender, e, mPaintArgs)
    End Sub

    Friend Shared Sub PlaySound()
    End Sub

    ''' <summary>
    ''' Only a Running screen is paused; the pause is stamped with Now.
    ''' </summary>
    Friend Sub PauseBegin()
        If mCurScreen Is Nothing Then Exit Sub
        Select Case mCurScreen.meintState
            Case clsScreen.menuState.Running
                mCurScreen.Pause(Now, Nothing)
        End Select
    End Sub

    ''' <summary>
    ''' Makes the same Paused to PauseCompleted change as StartTimer, but leaves the timer as it is.
    ''' </summary>
    Friend Sub PauseEnd()
        If mCurScreen Is Nothing Then Exit Sub
        Select Case mCurScreen.meintState
            Case clsScreen.menuState.Paused
                mCurScreen.meintState = clsScreen.menuState.PauseCompleted
        End Select
    End Sub


    ''' <summary>
    ''' While a bonus is pending, returns True during the lock period after mdtmPaused; with the 1 s
    ''' default, 0.4 s after the pause gives True and 1.2 s gives False. In any other state the
    ''' function ends without Return, which yields False.
    ''' </summary>
    Friend Function KeyLock() As Boolean
        If mCurScreen Is Nothing Then Return False
        Select Case mCurScreen.meintState
            Case clsScreen.menuState.BonusHit, clsScreen.menuState.BonusWaiting
                Return (Now.Subtract(mCurScreen.mdtmPaused).TotalSeconds < mdblBONUS_BAT_COLLISION_KEY_LOCK_s)
        End Select
    End Function

    ''' <summary>
    ''' Passes the ball and bat speeds to the shared SetSpeed methods and copies the key-lock and
    ''' sleep durations into this instance.
    ''' </summary>
    Friend Sub SetOptions(ByVal vOptionsOpt As clsOptionsOpt)
        clsBall.SetSpeed(vOptionsOpt.mintTrazBallSpeed)
        clsBat.SetSpeed(vOptionsOpt.mintTrazBatSpeed)

        mdblBONUS_BAT_COLLISION_KEY_LOCK_s = vOptionsOpt.mdblTrazKeyLock
        mdblBONUS_HANDLED_SLEEP_s = vOptionsOpt.mdblTrazGameSleep
    End Sub

    ''' <summary>
    ''' CallShow sets Cancelled.
    ''' </summary>
    Friend Enum menuResult
        Cancelled
        Finished
    End Enum
End Class
End Namespace
