' Keeps the fixed set of players, how many take part and the shared lives, and draws them into an
' info picture box. Changes to scores, score colours and lives call RefreshInfo, which invalidates
' the box so that Info_Paint redraws the player-count selectors, scores, remaining lives and key
' assignments. Info_Paint also records the x-ranges of the selectors and of the key area, plus the
' key tooltip text; the mouse handlers read these back, so hit testing follows the last paint.
' Save and Load stream the count, then the name and score of each active player, then the lives.
Option Explicit On
Option Strict On

Namespace BreakOut

    Friend Class clsPlayers
        Friend Const mintN_PLAYER_START As Integer = 1
        Friend Const mintN_PLAYER_MAX As Integer = 2
        Friend Const mintLIVES_START As Integer = 3

        Friend Const mblnSHOW_NAME As Boolean = False

        ''' <summary>
        ''' Passed to clsPlayer.GivePoints when DecreaseLives gets a trap, so score doubling and the
        ''' zero floor apply to this penalty as well.
        ''' </summary>
        Friend Const mintPOINTS_FOR_LOSS_OF_LIFE As Double = -1000

        Friend Const mstrKEYS_EQUAL As String = " = "

        Private Const mintLIVE_WIDTH_px As Integer = 6
        Private Const mintGAP_LIVE_px As Integer = 1

        Private Enum menuAlign
            Left
            Centre
            Right
        End Enum

        ''' <summary>
        ''' Colour of all info text and, through mpenCurNPlayer, of the frames around the selected
        ''' count and the key label.
        ''' </summary>
        Private Shared mcolInfo As Color = Color.Black

        Friend Shared mpenCurNPlayer As New Pen(mcolInfo)
        Private Shared mfntNPlayerSel As Font = NewSecureFont("Arial", 8.25F, FontStyle.Bold)
        Private Shared mfntNPlayerNotSel As Font = NewSecureFont("Arial", 8.25F)
        Private Shared mfntName As Font = NewSecureFont("Arial", 8.25F, FontStyle.Bold)
        Private Shared mfntScore As Font = NewSecureFont("Arial", 8.25F, FontStyle.Bold)
        Private Shared mfntKeys As Font = NewSecureFont("Arial", 8.25F, FontStyle.Bold)

        ''' <summary>
        ''' One renderer for each kind of text, shared by all instances; the shared constructor
        ''' below gives each one its font.
        ''' </summary>
        Private Shared mTextRendererNPlayerSel As New clsTextRenderer(1, 1)
        Private Shared mTextRendererNPlayerNotSel As New clsTextRenderer(1, 1)
        Private Shared mTextRendererName As New clsTextRenderer(1, 1)
        Private Shared mTextRendererScore As New clsTextRenderer(1, 1)
        Private Shared mTextRendererKeys As New clsTextRenderer(1, 1)

        Shared Sub New()
            mTextRendererNPlayerSel.Font = mfntNPlayerSel
            mTextRendererNPlayerNotSel.Font = mfntNPlayerNotSel
            mTextRendererName.Font = mfntName
            mTextRendererScore.Font = mfntScore
            mTextRendererKeys.Font = mfntKeys
        End Sub

        ''' <summary>
        ''' Holds mintN_PLAYER_MAX players at all times; only the first mintNPlayer entries are
        ''' scored, saved and drawn.
        ''' </summary>
        Friend mPlayer(mintN_PLAYER_MAX - 1) As clsPlayer
        Friend mintNPlayer As Integer
        Friend mintLives As Integer

        Friend mpicInfo As PictureBox
        Friend mToolTip As ToolTip
        ''' <summary>
        ''' Left and right x bounds of each count selector, written by Info_Paint and tested by
        ''' Info_PlayerCountOfMousePos; they stay zero until the first paint.
        ''' </summary>
        Friend mintInfoLeft_px(mintN_PLAYER_MAX - 1) As Integer
        Friend mintInfoRight_px(mintN_PLAYER_MAX - 1) As Integer
        ''' <summary>
        ''' Bounds and tooltip of the key area, also written by Info_Paint and read by the mouse
        ''' handlers.
        ''' </summary>
        Friend mintInfoKeysLeft_px As Integer
        Friend mintInfoKeysRight_px As Integer
        Friend mstrInfoKeysToolTip As String
        ''' <summary>
        ''' mpicInfo is assigned before the players are built because each clsPlayer constructor
        ''' repaints through RefreshInfo. All players are created here, so a later change of
        ''' mintNPlayer needs no new objects.
        ''' </summary>
        Friend Sub New(ByVal vpicInfo As PictureBox, ByVal vToolTip As ToolTip, ByVal vPaintArgs As clsPaintArgs, ByVal vstrDefaultUserName As String)
            Dim lintI As Integer

            mpicInfo = vpicInfo
            mToolTip = vToolTip
            mintLives = mintLIVES_START

            For lintI = 0 To mintN_PLAYER_MAX - 1
                mPlayer(lintI) = New clsPlayer(Me, lintI, Tx(Ty("Spieler ~1§09544§"), DataStr(lintI + 1)), vstrDefaultUserName, vPaintArgs)
            Next lintI
            mintNPlayer = mintN_PLAYER_START

            RefreshInfo()
        End Sub
        Friend Sub Dispose()
            Dim lintI As Integer

            For lintI = 0 To mintN_PLAYER_MAX - 1
                mPlayer(lintI).Dispose()
            Next lintI
            mpicInfo = Nothing
            mToolTip = Nothing
        End Sub
        ''' <summary>
        ''' Line order: player count, name and score for each active player, then lives; Load must
        ''' read in exactly this order.
        ''' </summary>
        Friend Sub Save(ByVal swr As IO.StreamWriter)
            Dim lintI As Integer

            swr.WriteLine(DataStr(mintNPlayer))
            For lintI = 0 To mintNPlayer - 1
                mPlayer(lintI).Save(swr)
            Next lintI
            swr.WriteLine(DataStr(mintLives))
        End Sub
        ''' <summary>
        ''' Players beyond the loaded count keep their current name and score.
        ''' </summary>
        Friend Sub Load(ByVal srd As IO.StreamReader)
            Dim lintI As Integer

            mintNPlayer = DataInt(srd.ReadLine, 0)
            For lintI = 0 To mintNPlayer - 1
                mPlayer(lintI).Load(srd)
            Next lintI
            mintLives = DataInt(srd.ReadLine, 0)
        End Sub
        ''' <summary>
        ''' Resets the lives, and the score and doubling flag of each active player; inactive
        ''' players keep their values.
        ''' </summary>
        Friend Sub NewGame()
            Dim lintI As Integer

            mintLives = mintLIVES_START
            For lintI = 0 To mintNPlayer - 1
                mPlayer(lintI).NewGame(True)
            Next lintI
        End Sub
        Friend Sub NewBall(ByVal vArgs As clsPaintArgs)
            Dim lintI As Integer

            For lintI = 0 To mintNPlayer - 1
                mPlayer(lintI).NewBall(vArgs)
            Next lintI
        End Sub
        ''' <summary>
        ''' With a trap, each active index the wall marks as protected is shifted by vintPlayerSwap
        ''' to find who pays: with two players, swap 1 and protection by index 0, the player at
        ''' index 1 loses 1,000 points. If no index is marked, all active players lose the points.
        ''' Without a trap only a life is taken, and lives stop at zero.
        ''' </summary>
        Friend Sub DecreaseLives(ByVal vLastTrap As clsWall, ByVal vintPlayerSwap As Integer)
            Dim lblnNotProtected As Boolean
            Dim lintI As Integer
            Dim lintPlayerToCredit As Integer

            If Not vLastTrap Is Nothing Then
                lblnNotProtected = False
                For lintI = 0 To mintNPlayer - 1
                    If vLastTrap.mblnProtectedByPlayer(lintI) Then
                        lintPlayerToCredit = (lintI + vintPlayerSwap) Mod mintNPlayer
                        mPlayer(lintPlayerToCredit).GivePoints(mintPOINTS_FOR_LOSS_OF_LIFE)
                        lblnNotProtected = True
                    End If
                Next lintI
                If Not lblnNotProtected Then
                    For lintI = 0 To mintNPlayer - 1
                        mPlayer(lintI).GivePoints(mintPOINTS_FOR_LOSS_OF_LIFE)
                    Next lintI
                End If
            End If

            mintLives = MaxInt(mintLives - 1, 0)
            RefreshInfo()
        End Sub
        Friend Sub IncreaseLives()
            mintLives += 1
            RefreshInfo()
        End Sub
        Friend Sub RefreshInfo()
            mpicInfo.Invalidate()
        End Sub
        ''' <summary>
        ''' A negative vintPlayerToCredit splits the points evenly using Double division, so 150
        ''' points over two players gives 75 each. Otherwise only the matching index is credited,
        ''' and an index at or above mintNPlayer credits nobody.
        ''' </summary>
        Friend Sub GivePoints(ByVal vintPoints As Integer, ByVal vintPlayerToCredit As Integer)
            Dim lintI As Integer

            For lintI = 0 To mintNPlayer - 1
                If vintPlayerToCredit < 0 Then
                    mPlayer(lintI).GivePoints(vintPoints / mintNPlayer)
                ElseIf vintPlayerToCredit = lintI Then
                    mPlayer(lintI).GivePoints(vintPoints)
                End If
            Next lintI
        End Sub
        Friend Sub ShowLabels(ByVal vlblNPlayer() As Label)
            mpicInfo.Invalidate()
        End Sub
        ''' <summary>
        ''' Tests only the x coordinate, so the key area counts over the full height of the box.
        ''' Before the first paint both bounds are zero, so only x = 0 matches.
        ''' </summary>
        Friend Function Info_MouseOnKeys(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) As Boolean
            Return (e.X >= mintInfoKeysLeft_px) And (e.X <= mintInfoKeysRight_px)
        End Function
        ''' <summary>
        ''' Over the selector of the current count there is no hand cursor and no tooltip. The key
        ''' check runs second, so it wins over a selector. The tooltip is replaced only when its
        ''' text changes, which avoids setting it again on every mouse move.
        ''' </summary>
        Friend Sub Info_MouseOver(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
            Dim lintN As Integer
            Dim lstrToolTip As String
            Dim lcursor As Cursor = Cursors.Default

            If mpicInfo Is Nothing Then Exit Sub

            lstrToolTip = ""
            lintN = Info_PlayerCountOfMousePos(sender, e)
            If (lintN > 0) And (lintN <> mintNPlayer) Then
                lcursor = Cursors.Hand
                lstrToolTip = Tx(Ty("Mausklick = ~1-Spieler-Modus§09252§"), CultStr(lintN, True))
            End If
            If Info_MouseOnKeys(sender, e) Then
                lcursor = Cursors.Help
                lstrToolTip = mstrInfoKeysToolTip
            End If
            mpicInfo.Cursor = lcursor
            If Not mToolTip Is Nothing AndAlso mToolTip.GetToolTip(mpicInfo) <> lstrToolTip Then
                mToolTip.SetToolTip(mpicInfo, lstrToolTip)
            End If
        End Sub
        ''' <summary>
        ''' Returns the 1-based player count of the selector under the mouse, or 0 when no selector
        ''' is hit or the box has been released.
        ''' </summary>
        Friend Function Info_PlayerCountOfMousePos(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) As Integer
            Dim lintI As Integer
            Dim lintSel As Integer

            If mpicInfo Is Nothing Then Return 0

            lintSel = 0
            For lintI = 0 To mintN_PLAYER_MAX - 1
                If (e.X >= mintInfoLeft_px(lintI)) And (e.X <= mintInfoRight_px(lintI)) Then
                    lintSel = lintI + 1
                    Exit For
                End If
            Next lintI

            Return lintSel
        End Function
        ''' <summary>
        ''' Draws from left to right: the count selectors, then a centred block of scores and lives.
        ''' After that it lays out the key area from the right edge towards the left, stopping where
        ''' the score block ended.
        ''' </summary>
        Friend Sub Info_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs, ByVal vArgs As clsPaintArgs)
            Const lintSPACE_BTW_COLUMN_px As Integer = 5
            Const lintSPACE_BTW_PLAYER_POINTS_px As Integer = 11

            Dim lintI As Integer
            Dim lintJ As Integer
            Dim lintX As Integer = lintSPACE_BTW_COLUMN_px
            Dim lintM As Integer = lintSPACE_BTW_COLUMN_px
            Dim lstrText() As String
            Dim lsb As System.Text.StringBuilder
            Dim lintX_info As Integer
            Dim lstrKeys1Player As String
            Dim lstrKeys2Player As String
            Dim lstrKeys2PlayerAlt As String
            Dim lclntypTextRenderer As clsTextRenderer
            Dim lstrName As String
            Dim lintLeftText_px As Integer
            Dim lintTopText_px As Integer
            Dim lintWdt_px As Integer
            Dim lintHgt_px As Integer
            Dim lintH As Integer
            Dim lclntypPlayer As clsPlayer
            Dim lblnLives As Boolean
            Dim lbrsh As SolidBrush
            Dim lcolScoreBack As Drawing.Color
            Dim lmenuAlign As menuAlign
            Dim lintScoreLeft_px As Integer
            Dim lintScoreTopText_px As Integer

            If mpicInfo Is Nothing Then Exit Sub

            e.Graphics.Clear(mpicInfo.BackColor)

            ' Each selector is 60 px wide with a 3 px gap after it, starting at x = 5: the first
            ' covers 5 to 65 and the second 68 to 128.
            For lintI = 0 To mintN_PLAYER_MAX - 1
                If lintI = 0 Then
                    lstrName = Ty("1 Spieler§09253§")
                Else
                    lstrName = Tx(Ty("~1 Spieler {{Plural!}}§09254§"), CultStr(lintI + 1, True))
                End If

                ' Name in Info eintragen und Info-Frame zeichnen
                mintInfoLeft_px(lintI) = lintX
                mintInfoRight_px(lintI) = lintX + 60
                If lintI + 1 = mintNPlayer Then
                    lclntypTextRenderer = mTextRendererNPlayerSel
                Else
                    lclntypTextRenderer = mTextRendererNPlayerNotSel
                End If
                lclntypTextRenderer.Text = lstrName
                lclntypTextRenderer.DrawText(e.Graphics, lintX + (60 - lclntypTextRenderer.Width) \ 2, (mpicInfo.Height - lclntypTextRenderer.Height) \ 2, mcolInfo)
                If lintI + 1 = mintNPlayer Then
                    ' zur Verdeutlichung die Info des aktuellen mNPlayer drat hervorheben
                    e.Graphics.DrawRectangle(mpenCurNPlayer, lintX, 0, 59, mpicInfo.ClientRectangle.Height - 1)
                End If
                lintX += 60 + 3
            Next lintI

            ' Left top corner of box around box of players 1/2
            lintWdt_px = mpicInfo.ClientRectangle.Width \ 2
            ' The block takes 161 px per active player (a 73 px lives slot plus 11 px gap, a 72 px
            ' score box, 5 px after it) plus a 50 px lives column, and is centred on the box: at
            ' 600 px width with one player it is 211 px wide and starts at 300 - 105 = 195.
            lintHgt_px = 50 + mintNPlayer * 161
            lintX = lintWdt_px - lintHgt_px \ 2

            For lintI = 0 To mintN_PLAYER_MAX - 1
                If lintI + 1 > mintNPlayer Then Exit For
                lclntypPlayer = mPlayer(lintI)
                If lclntypPlayer Is Nothing Then Continue For

                For lintJ = 1 To 2
                    ' For the first player the empty 73 px slot comes before the score, and for
                    ' the second player it comes after, so the scores sit between the two slots.
                    lblnLives = IIfBln(lintI = 0, lintJ = 1, lintJ = 2)
                    If lblnLives Then
                        lintM = 73
                        lintX += lintM
                        ' The 11 px gap follows only the first of the two slots.
                        If lintJ < 2 Then lintX += 11

                    Else
                        lintM = 72
                        lcolScoreBack = lclntypPlayer.mcolScoreBackColor
                        lclntypTextRenderer = mTextRendererScore
                        lclntypTextRenderer.Text = CultStr(CInt(lclntypPlayer.mdblScore), True)
                        lmenuAlign = menuAlign.Centre
                        lbrsh = New SolidBrush(lcolScoreBack)
                        e.Graphics.FillRectangle(lbrsh, lintX, 0, lintM, mpicInfo.ClientRectangle.Height)
                        lbrsh.Dispose()

                        lintScoreTopText_px = (mpicInfo.ClientRectangle.Height - lclntypTextRenderer.Height) \ 2
                        Select Case lmenuAlign
                            Case menuAlign.Left : lintScoreLeft_px = 2
                            Case menuAlign.Centre : lintScoreLeft_px = (lintM - lclntypTextRenderer.Width) \ 2
                            Case menuAlign.Right : lintScoreLeft_px = lintM - 2 - lclntypTextRenderer.Width
                        End Select
                        lclntypTextRenderer.DrawText(e.Graphics, lintX + lintScoreLeft_px, lintScoreTopText_px, mcolInfo)

                        lintX += lintM
                        If lintJ < 2 Then lintX += lintSPACE_BTW_PLAYER_POINTS_px
                    End If
                Next lintJ

                lintX += 5

                ' Only the first player's column shows the shared lives, as at most 7 bats on a 7
                ' px pitch centred in 50 px: 3 lives take 3*6 + 2 = 20 px, starting 15 px into the
                ' column. These bats use player 1's colours.
                If lintI = 0 Then
                    lintTopText_px = MinInt(mintLives, 7)
                    lintWdt_px = lintTopText_px * 6 + (lintTopText_px - 1) * 1
                    lintLeftText_px = lintX + (50 - lintWdt_px) \ 2
                    For lintH = 0 To lintTopText_px - 1
                        PaintBat(lintLeftText_px, 1, e, vArgs)
                        lintLeftText_px += 7
                    Next lintH

                    lintX += 50 + lintSPACE_BTW_COLUMN_px
                End If
            Next lintI

            ' lstrText is indexed by player number from 1; entry 0 is not used.
            ReDim lstrText(2)
            lsb = New System.Text.StringBuilder
            lintX_info = lintX
            lintX = mpicInfo.ClientRectangle.Width - 5
            mintInfoKeysRight_px = lintX

            lsb.AppendLine(Ty("Tastaturbelegung oben/unten/links/rechts/Feuer:§09284§"))
            lstrKeys1Player = KeyNames(clsGame.mkeyPL1_UP, clsGame.mkeyPL1_DOWN, clsGame.mkeyPL1_LEFT, clsGame.mkeyPL1_RIGHT, clsGame.mkeyPL1_FIRE)
            lstrKeys2Player = KeyNames(clsGame.mkeyPL2_UP, clsGame.mkeyPL2_DOWN, clsGame.mkeyPL2_LEFT, clsGame.mkeyPL2_RIGHT, clsGame.mkeyPL2_FIRE)
            lstrKeys2PlayerAlt = KeyNames(clsGame.mkeyPL2_UP_ALT, clsGame.mkeyPL2_DOWN_ALT, clsGame.mkeyPL2_LEFT_ALT, clsGame.mkeyPL2_RIGHT_ALT, clsGame.mkeyPL2_FIRE_ALT)
            ' With one player, its line lists all three key sets joined by mstrKEYS_EQUAL. With
            ' two players, player 1 gets the first set, and player 2 gets the second set and its
            ' alternate.
            If mintNPlayer = 1 Then
                lstrText(1) = lstrKeys1Player & mstrKEYS_EQUAL & lstrKeys2Player & mstrKEYS_EQUAL & lstrKeys2PlayerAlt
            Else
                lstrText(1) = lstrKeys1Player
                lstrText(2) = lstrKeys2Player & mstrKEYS_EQUAL & lstrKeys2PlayerAlt
            End If

            ' The tooltip has a header line, then one line per active player (prefixed by the
            ' player number when there are two), then a closing hint. A line that starts with the
            ' arrow glyphs from KeyName gets an extra label in front.
            For lintI = 1 To mintNPlayer
                If mintNPlayer > 1 Then
                    lsb.Append("* ")
                    lsb.Append(Tx(Ty("Spieler ~1:§09285§"), CultStr(lintI, True)))
                    lsb.Append(" ")
                End If
                If StrBeginsWith(lstrText(lintI), "↑/↓/←/→", True) Then
                    lsb.Append(Ty("Cursortasten§09286§") & " ")
                End If
                lsb.AppendLine(lstrText(lintI))
            Next lintI
            lsb.Append(Ty("Mausklick = Tastaturbelegung ein/ausblenden§09287§"))

            ' With key display on, players are drawn from last to first, each as text with a bat
            ' to its left and 12 px between players. Otherwise a framed label marks the key area.
            ' In both cases mintInfoKeysLeft_px ends at the leftmost x used.
            If gOptionsOpt IsNot Nothing AndAlso gOptionsOpt.mblnTrazShowKeys Then
                For lintI = mintNPlayer To 1 Step -1
                    lintX = PaintBatAndText(lintX, lintI, lstrText(lintI), e, vArgs, lintX_info)
                    If lintI > 1 Then
                        lintX -= 12
                    End If
                Next lintI
            Else
                mTextRendererKeys.Text = " " & Ty("Tasten§09288§") & " "
                mTextRendererKeys.DrawText(e.Graphics, lintX - mTextRendererKeys.Width, (mpicInfo.ClientRectangle.Height - mTextRendererKeys.Height) \ 2, mcolInfo)
                lintX -= mTextRendererKeys.Width
                e.Graphics.DrawRectangle(mpenCurNPlayer, lintX, 0, mTextRendererKeys.Width - 1, mpicInfo.ClientRectangle.Height - 1)
            End If
            mintInfoKeysLeft_px = lintX

            ' Rebuilt on each paint, so Info_MouseOver shows the text for the current player
            ' count.
            mstrInfoKeysToolTip = lsb.ToString
        End Sub

        ''' <summary>
        ''' Draws vstrText right-aligned at vintXRight_px with a bat 7 px to its left, and returns
        ''' the bat's x as the next right edge. If the text and gap would cross vintXMin_px, the
        ''' alternatives after the last mstrKEYS_EQUAL are dropped one at a time: "A = B = C"
        ''' becomes "A = B", then "A". If even that does not fit, nothing is drawn and the edge is
        ''' returned unchanged.
        ''' </summary>
        Private Function PaintBatAndText(ByVal vintXRight_px As Integer, ByVal vintPlayer As Integer, ByVal vstrText As String, ByVal e As PaintEventArgs, ByVal vArgs As clsPaintArgs, ByVal vintXMin_px As Integer) As Integer
            Const lintSPACE_BTW_BAT_TXT_px As Integer = 7
            Dim lTextRenderer As clsTextRenderer = mTextRendererKeys
            Dim lint As Integer

            lTextRenderer.Text = vstrText
            While vintXRight_px - lTextRenderer.Width - lintSPACE_BTW_BAT_TXT_px < vintXMin_px
                lint = InStrRev(vstrText, mstrKEYS_EQUAL)
                If lint = 0 Then
                    Return vintXRight_px
                Else
                    vstrText = Trim(Left(vstrText, lint - 1))
                    lTextRenderer.Text = vstrText
                End If
            End While

            mTextRendererKeys.DrawText(e.Graphics, vintXRight_px - mTextRendererKeys.Width, (mpicInfo.ClientRectangle.Height - mTextRendererKeys.Height) \ 2, mcolInfo)
            vintXRight_px -= mTextRendererKeys.Width
            vintXRight_px -= lintSPACE_BTW_BAT_TXT_px

            PaintBat(vintXRight_px, vintPlayer, e, vArgs)

            Return vintXRight_px
        End Function

        ''' <summary>
        ''' Draws a small upright bat whose left edge is at vintX_px: two end discs in the player's
        ''' end brush, joined by a 6 px bar in its middle brush. The disc centres sit 0.4 of the box
        ''' height minus 3 above and below the middle: for a 20 px box that is 5 px, so they are at
        ''' y 5 and 15. vintPlayer is 1-based.
        ''' </summary>
        Private Sub PaintBat(ByVal vintX_px As Integer, ByVal vintPlayer As Integer, ByVal e As PaintEventArgs, ByVal vArgs As clsPaintArgs)
            Const lintWDT As Integer = 3
            Dim lwdtDistY As Double
            Dim lwdtWdt As Double
            Dim clngC As clsVector
            Dim clngT As clsVector
            Dim clngB As clsVector

            lwdtWdt = lintWDT
            lwdtDistY = mpicInfo.ClientRectangle.Height * 0.4 - lwdtWdt
            clngC = New clsVector(vintX_px + lwdtWdt, mpicInfo.ClientRectangle.Height / 2)
            clngT = clngC.Subtract(0, lwdtDistY)
            clngB = clngC.Add(0, lwdtDistY)
            e.Graphics.FillEllipse(vArgs.mbruBatEnds(vintPlayer - 1), clsPaintArgs.RectangleOfCircleNoFac(clngT, lwdtWdt, True))
            e.Graphics.FillEllipse(vArgs.mbruBatEnds(vintPlayer - 1), clsPaintArgs.RectangleOfCircleNoFac(clngB, lwdtWdt, True))
            e.Graphics.FillRectangle(vArgs.mbruBatMid(vintPlayer - 1), clsPaintArgs.RectangleOfEdgesNoFac(clngT.Subtract(lwdtWdt, 0), clngB.Add(lwdtWdt, 0), True))
        End Sub

        ''' <summary>
        ''' When all five keys are number-pad keys, the prefix is written once, followed by the bare
        ''' digits. Otherwise each key is named on its own and the names are joined by slashes.
        ''' </summary>
        Private Shared Function KeyNames(ByVal vkeyUp As Windows.Forms.Keys, ByVal vkeyDown As Windows.Forms.Keys, ByVal vkeyLeft As Windows.Forms.Keys, ByVal vkeyRight As Windows.Forms.Keys, ByVal vkeyFire As Windows.Forms.Keys) As String
            If IsNumPad(vkeyUp) And IsNumPad(vkeyDown) And IsNumPad(vkeyLeft) And IsNumPad(vkeyRight) And IsNumPad(vkeyFire) Then
                Return Tx("~1 ~2/~3/~4/~5/~6", Ty("Num§09289§"), NumPadNum(vkeyUp), NumPadNum(vkeyDown), NumPadNum(vkeyLeft), NumPadNum(vkeyRight), NumPadNum(vkeyFire))
            Else
                Return Tx("~1/~2/~3/~4/~5", KeyName(vkeyUp), KeyName(vkeyDown), KeyName(vkeyLeft), KeyName(vkeyRight), KeyName(vkeyFire))
            End If
        End Function
        ''' <summary>
        ''' A Function that reaches its end returns False, so only NumPad0 to NumPad9 give True.
        ''' </summary>
        Private Shared Function IsNumPad(ByVal vkeyKey As Windows.Forms.Keys) As Boolean
            Select Case vkeyKey
                Case Windows.Forms.Keys.NumPad0 To Windows.Forms.Keys.NumPad9 : Return True
            End Select
        End Function
        Private Shared Function NumPadNum(ByVal vkeyKey As Windows.Forms.Keys) As String
            Select Case vkeyKey
                ' Offsets from the character "0": NumPad7 gives "7".
                Case Windows.Forms.Keys.NumPad0 To Windows.Forms.Keys.NumPad9 : Return ChrW(AscW("0"c) + vkeyKey - Keys.NumPad0)
                Case Else : UnexpectedCase("") : Return vkeyKey.ToString
            End Select
        End Function
        Private Shared Function KeyName(ByVal vkeyKey As Windows.Forms.Keys) As String
            Select Case vkeyKey
                ' For letters and top-row digits the Keys value equals the character code, for
                ' example Keys.A is 65, which gives "A".
                Case Windows.Forms.Keys.A To Windows.Forms.Keys.Z : Return ChrW(vkeyKey)
                Case Windows.Forms.Keys.D0 To Windows.Forms.Keys.D9 : Return ChrW(vkeyKey)
                Case Windows.Forms.Keys.NumPad0 To Windows.Forms.Keys.NumPad9 : Return Tx(Ty("Num~1§09290§"), CultStr(vkeyKey - Windows.Forms.Keys.NumPad0))
                Case Windows.Forms.Keys.Space : Return Ty("Leer{{taste}}§09291§")
                Case Windows.Forms.Keys.ControlKey : Return Ty("Strg§09292§")
                Case Windows.Forms.Keys.ShiftKey : Return Ty("Shift§09293§")
                ' Function keys use their enum name, such as "F5".
                Case Windows.Forms.Keys.F1 To Windows.Forms.Keys.F24 : Return vkeyKey.ToString
                Case Windows.Forms.Keys.Up : Return "↑"
                Case Windows.Forms.Keys.Down : Return "↓"
                Case Windows.Forms.Keys.Left : Return "←"
                Case Windows.Forms.Keys.Right : Return "→"
                Case Else : Return vkeyKey.ToString
            End Select
        End Function
    End Class

End Namespace
