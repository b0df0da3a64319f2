''' <summary>
''' Shows a credits form with a list of names that depends on the publisher, while a picture box
''' draws a level‑4 Menger sponge into an off‑screen bitmap, one cube at a time. CallShow resets the
''' drawing state and the sponge, then shows the form. The Shown handler starts a 50 ms timer. Each
''' tick stops the timer, draws for a short time slice, invalidates the picture box so Paint copies
''' the bitmap, and restarts the timer until the sponge is complete. Every close request goes
''' through cmdOK_Click: while drawing it only sets a cancel flag, and the next tick hides the form.
''' </summary>
Friend Class frmCredits
    Inherits System.Windows.Forms.Form

    Private Const meintForm As modForms.genuForm = modForms.genuForm.Credits
    ''' <summary>
    ''' Stays False until the constructor has finished, unless early initialization was already
    ''' done. The size setters pass it on, and timer ticks do nothing while it is False.
    ''' </summary>
    Private mblnInitializeDone As Boolean '' TRUE = Initialisierung beendet

    Private Const mintTIMER_INTERVAL_ms As Integer = 50  '' Zeitintervall 50 ms

    ''' <summary>
    ''' True from CallShow until every cube position has been visited. cmdOK_Click uses it to choose
    ''' between hiding at once and deferring the hide to the next tick.
    ''' </summary>
    Private mblnDrawing As Boolean
    ''' <summary>
    ''' Set when the form is closed during drawing. The next tick clears it and hides the form.
    ''' </summary>
    Private mblnCancelMenger As Boolean
    Private mBmpMenger As clsBitmap
    ''' <summary>
    ''' Number of sponge levels, which is also the number of base‑3 digits per axis.
    ''' </summary>
    Private mintNIter As Integer
    ''' <summary>
    ''' Cube coordinates on each axis, from 0 to 3^mintNIter−1 (0 to 80 for 4 levels). They are kept
    ''' in step with the digit arrays.
    ''' </summary>
    Private mintIX, mintIY, mintIZ As Integer
    ''' <summary>
    ''' Base‑3 digits of the coordinates. Index 1 is the most significant digit, index mintNIter the
    ''' least, and index 0 is unused.
    ''' </summary>
    Private mintSx() As Integer, mintSy() As Integer, mintSz() As Integer
    Private mcolColRight, mcolColLeft, mcolColTop As Color

    Friend Sub CallShow()
        '' ### Zeigt dieses Formular im normalen, nicht-modalen Zustand.

        mblnCancelMenger = False
        ' Set before MengerInit and Show so the first tick already sees an active drawing.
        mblnDrawing = True
        MengerInit()

        modForms.gfrmFrame.ShowWithCmdGen(Me, meintForm)
    End Sub

#Region " Form Size "

    ''' <summary>
    ''' encapsulated
    ''' </summary>
    Public Overloads Property Size() As System.Drawing.Size
        Get
            Return MyBase.Size
        End Get
        Set(ByVal Value As System.Drawing.Size)
            modForms.SetAutoScaleModeOfSize( _
            Me, Value, mblnInitializeDone, meintForm, False)
            MyBase.Size = Value
        End Set
    End Property

    ''' <summary>
    ''' encapsulated
    ''' </summary>
    Public Overloads Property ClientSize() As System.Drawing.Size
        Get
            Return MyBase.ClientSize
        End Get
        Set(ByVal Value As System.Drawing.Size)
            modForms.SetAutoScaleModeOfClientSize( _
            Me, Value, mblnInitializeDone, meintForm, False)
            MyBase.ClientSize = Value
        End Set
    End Property

#End Region

#Region " Initialisieren "

    Public Sub New()

        '' This call is required by the Windows Form Designer.
        InitializeComponent()

        '' Bug in Win95/98/Me: Sicherstellung, daß Steuerelemente nach Verkleinern
        '' des Formulars auch vollständig gezeichnet werden.
        clsMonoProblem.InitializeComponent2(Me)

        '' Early Initialization finished?
        mblnInitializeDone = modMain.EarlyInitializeDone()

        '' Create tooltip.
        modMain.Ty(Me, ToolTip1, meintForm, modMain.Ty("Danksagungen§00405§"), _
          clsUserInterface.menuResolveMode.FirstTime)

        '' Faerbung:
        modMain.gColors.NewColors(Me, meintForm, clsColors.menuResolveMode.FirstTime)


        '' Set label.
        Dim strName As String
        Select Case modMain.gAccess.Publisher
            Case modMain.genuPublisher.WELRONOR
                strName = "/Anna Abel" _
                & "/Bruno Bach" _
                & "/Clara Conrad" _
                & "/Daniel Dorn" _
                & "/Emil Eckert" _
                & "/Frieda Fink" _
                & "/Gustav Gerber" _
                & "/Hanna Haller" _
                & "/Ida Imhof" _
                & "/Julius Jäger" _
                & "/Karla Kern" _
                & "/Dr. Lorenz Lang" _
                & "/Marta Mohr" _
                & "/Dr. Nora Neumann" _
                & "/Otto Ostwald" _
                & "/Paula Pfeiffer" _
                & "/Dr. Quirin Quast" _
                & "/Rosa Roth" _
                & "/Simon Sauer" _
                & "/Theo Tauber" _
                & "/Ulla Uhl" _
                & "/Dr. Viktor Vogel" _
                & "/Dr. Wilma Wendt" _
                & "/Xaver Xylander" _
                & "/Yvonne Yilmaz" _
                & "/Zora Zeller" _
                & "/Anton Albers" _
                & "/Berta Brandt" _
                & "/Cornelius Cramer" _
                & "/"
            Case modMain.genuPublisher.FenraRel, modMain.genuPublisher.VR
                strName = "/Anna Abel" _
                & "/Bruno Bach" _
                & "/Clara Conrad" _
                & "/Emil Eckert" _
                & "/Frieda Fink" _
                & "/Gustav Gerber" _
                & "/Hanna Haller" _
                & "/Ida Imhof" _
                & "/Karla Kern" _
                & "/Doris Dahl" _
                & "/Dr. Nora Neumann" _
                & "/Otto Ostwald" _
                & "/Paula Pfeiffer" _
                & "/Rosa Roth" _
                & "/Simon Sauer" _
                & "/Theo Tauber" _
                & "/Ulla Uhl" _
                & "/Dr. Viktor Vogel" _
                & "/Zora Zeller" _
                & "/Cornelius Cramer" _
                & "/"
            Case Else
                ' An unexpected publisher is reported and leaves the label empty.
                modMain.UnexpectedCase("")
                strName = ""
        End Select
        ' Each slash becomes a line break plus six spaces, so every name gets its own indented
        ' line. The leading slash also produces an empty first line.
        strName = modCommonVar.SReplace(strName, "/", vbCrLf & "      ", False)
        lblPeople.Text = strName


        '' Initialization now finished!
        mblnInitializeDone = True
    End Sub

#End Region

#Region " Form-Eigenschaften "

    Private Sub Form_Activated( _
      ByVal sender As Object, ByVal e As System.EventArgs) _
      Handles MyBase.Activated
        '' Checks for user maximum resolution and form position.

        modForms.BTFActivated(Me, meintForm)
    End Sub

    Private Sub Form_Shown( _
      ByVal sender As Object, ByVal e As System.EventArgs) _
      Handles MyBase.Shown
        '' Checks for user maximum resolution and form position.
        '' Displays form title text.

        modForms.BTFShown(Me, meintForm)

        '' Start Timer.
        MengerTimerSet()

        modCommonControl.MousePointerDefault()
        modMain.gHelp.SetTopic( _
          Me, modMain.gUser, modMain.gWinOpt, Nothing, _
          modMain.genuVersion.V1, clsSystems.menuType.Learn)
        modCommonControl.SecureSetFocus(cmdOK)
    End Sub

#End Region

#Region " Keyboard "

    Private Sub frmCredits_KeyPress( _
      ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) _
      Handles Me.KeyPress
        Select Case e.KeyChar
            ' Return and Escape behave like the OK button, including deferring the close while the
            ' sponge is still being drawn.
            Case ChrW(Keys.Return), ChrW(Keys.Escape)
                cmdOK_Click(Nothing, Nothing)
                e.Handled = True
        End Select
    End Sub

#End Region

#Region " Schliessen "

    Private Sub frmCredits_FormClosing( _
      ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) _
      Handles Me.FormClosing
        '' prevent user from closing using the [X] button
        If modCommonControl.UserIsClosing(Me, e) Then
            '' this form can be hidden easily, therefore:
            cmdOK_Click(Nothing, Nothing)
            ' Cancelling keeps the form object alive. cmdOK_Click has already hidden it, or will
            ' hide it on the next tick.
            e.Cancel = True
        End If
    End Sub

    Private Sub cmdOK_Click( _
      ByVal sender As System.Object, _
      ByVal e As System.EventArgs) _
      Handles cmdOK.Click
        '' Schließt Formular.

        If mblnDrawing Then
            '' Fraktal ist noch nicht komplett gezeichnet!
            '' - Setup cancellation of this form.
            mblnCancelMenger = True
        Else
            HideForm()
        End If
    End Sub

    ''' <summary>
    ''' Hides the form through modForms first, then passes it to FormClose.
    ''' </summary>
    Friend Sub HideForm()
        '' Blendet dieses Formular aus.

        modForms.FormHide(Me, meintForm)

        modCommonControl.FormClose(Me)
    End Sub

#End Region

#Region " Graphic paint event "

    ''' <summary>
    ''' The picture box only shows the off‑screen bitmap. All drawing goes into mBmpMenger, and each
    ''' tick triggers a repaint.
    ''' </summary>
    Private Sub picMenger_Paint( _
      ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) _
      Handles picMenger.Paint
        '' handle graphic events

        If Not mBmpMenger Is Nothing Then e.Graphics.DrawImage(mBmpMenger.ToBitmap, 0, 0)
    End Sub

#End Region

#Region " Timer Events "

    Friend Sub MengerTimerSet()
        '' retrigger Timer

        tmrMenger.Interval = mintTIMER_INTERVAL_ms
        ' Enabling again restarts the interval, so the next tick comes 50 ms after this call.
        tmrMenger.Enabled = True
    End Sub

    Friend Sub MengerTimerStop()
        '' Beendet den Timer für Menger.

        tmrMenger.Enabled = False
    End Sub

    Private Sub tmrMenger_Tick( _
      ByVal sender As System.Object, _
      ByVal e As System.EventArgs) _
      Handles tmrMenger.Tick
        '' Draws several points during each timer interval.

        If Not mblnInitializeDone Then Exit Sub
        ' The timer is stopped while drawing so no tick can overlap. It is restarted only if
        ' drawing continues.
        MengerTimerStop()
        ' Budget is Interval/5, which is 10 ms of every 50 ms, leaving the rest of the interval
        ' for the user interface.
        MengerDraw(tmrMenger.Interval / 5)  '' 5 Mal (s.u.)
        '' Redraw the picture box.
        picMenger.Invalidate()
        ' A cancel is handled only here, after a time slice. The drawing itself never checks the
        ' flag.
        If mblnCancelMenger Then
            mblnCancelMenger = False
            mblnDrawing = False
            '' Fraktal ist fertig und Formular mußte geschlossen werden!
            HideForm()
        ElseIf mblnDrawing Then
            '' Fraktal ist noch nicht komplett gezeichnet!
            '' - Setup neuen Timer.
            MengerTimerSet()
        End If

    End Sub

#End Region

#Region " Menger Sponge "

    Friend Sub MengerInit()
        '' Initialisiert das Fraktal Menger Sponge.

        ToolTip1.SetToolTip(picMenger, modMain.Ty("Hier entsteht aus " _
          & "160.000 Bauklötzen ein Fraktal mit 38.577 Löchern.§00408§"))

        ' Re-initialisation replaces the bitmap, so the previous one is disposed first.
        If Not (mBmpMenger Is Nothing) Then mBmpMenger.Dispose()
        mBmpMenger = New clsBitmap( _
          picMenger.Width, picMenger.Height, _
          clsBitmap.mcolDEFAULT_TRANSPARENT, True)

        '' N Iterations
        mintNIter = 4  '' ie: 4: 160.000 points
        ' ReDim gives bounds 0 to mintNIter. Only indexes 1 to mintNIter are used as digits.
        ReDim mintSx(mintNIter), mintSy(mintNIter), mintSz(mintNIter)

        '' Random colour
        mcolColTop = modMain.gColors.ColInfoMenger(CInt(modCommonVar.RndInt(1, 3)))
        mcolColRight = modMain.gColors(clsColors.menuType.InfoMengerBlack)
        ' The left faces get the colour halfway (0.5) between the top and right colours.
        mcolColLeft = clsColors.ColTransition(mcolColTop, mcolColRight, 0.5!)

        ' Resetting all digits and coordinates starts the walk again at cube (0,0,0).
        For mintN As Integer = 1 To mintNIter
            mintSx(mintN) = 0
            mintSy(mintN) = 0
            mintSz(mintN) = 0
        Next mintN
        mintIZ = 0
        mintIY = 0
        mintIX = 0

    End Sub

    ''' <summary>
    ''' Walks cube positions in x‑fastest, then y, then z order, and draws each cube the sponge
    ''' keeps. It stops when the time budget has passed or every position is done, and the position
    ''' survives in the fields between calls.
    ''' </summary>
    Friend Sub MengerDraw(ByVal vdblMilliSec As Double)
        '' Zeichnet innerhalb der vorgegebenen Zeit im Picturebox.

        Dim mblnComplete As Boolean
        Dim mintN As Integer, mdtmStartTime, mdtmNow As Date
        Dim mintI As Integer, mintJ As Integer
        Dim mintTI As Integer, mintTJ As Integer, mdtsDT As TimeSpan

        If Not mblnDrawing Then Exit Sub
        ' A hidden form skips drawing, but the tick still restarts the timer while mblnDrawing is
        ' True.
        If Not Me.Visible Then Exit Sub

        mdtmStartTime = System.DateTime.Now
        Do
            mblnComplete = True
            For mintN = 1 To mintNIter
                ' A cube is removed if at any level two or more of its three digits equal 1. For
                ' example, digits x=1, y=1, z=0 at one level punch a hole, while x=1, y=0, z=2
                ' keep the cube.
                If (mintSx(mintN) = 1 And (mintSy(mintN) = 1 Or mintSz(mintN) = 1)) _
                Or (mintSy(mintN) = 1 And mintSz(mintN) = 1) Then
                    mblnComplete = False
                    Exit For
                End If
            Next mintN

            If mblnComplete Then
                '' Draw points.
                mintTI = 230 + 2 * mintIX - 2 * mintIZ
                mintTJ = 280 + 1 * mintIX - 3 * mintIY + 1 * mintIZ
                ' Each cube is a 4‑pixel‑wide block. Columns 0 and 1 are the left face and columns
                ' 2 and 3 the right face, three pixels high. The top face then covers rows TJ−2 to
                ' TJ, with row TJ−1 the full four pixels wide.
                mintI = mintTI + 0
                For mintJ = mintTJ + 0 To mintTJ + 2
                    mBmpMenger.SetPixel(mintI, mintJ, mcolColLeft)
                Next mintJ
                mintI += 1
                For mintJ = mintTJ + 1 To mintTJ + 3
                    mBmpMenger.SetPixel(mintI, mintJ, mcolColLeft)
                Next mintJ
                mintI += 1
                For mintJ = mintTJ + 1 To mintTJ + 3
                    mBmpMenger.SetPixel(mintI, mintJ, mcolColRight)
                Next mintJ
                mintI += 1
                For mintJ = mintTJ + 0 To mintTJ + 2
                    mBmpMenger.SetPixel(mintI, mintJ, mcolColRight)
                Next mintJ
                mintJ = mintTJ + 0
                For mintI = mintTI + 1 To mintTI + 2
                    mBmpMenger.SetPixel(mintI, mintJ, mcolColTop)
                Next mintI
                mintJ -= 1
                For mintI = mintTI + 0 To mintTI + 3
                    mBmpMenger.SetPixel(mintI, mintJ, mcolColTop)
                Next mintI
                mintJ -= 1
                For mintI = mintTI + 1 To mintTI + 2
                    mBmpMenger.SetPixel(mintI, mintJ, mcolColTop)
                Next mintI
            End If

            '' Increment.
            mintIX += 1
            ' Base‑3 odometer on the x digits, starting from the least significant. A digit that
            ' reaches 3 is set to 0 and carries to the next one.
            For mintN = mintNIter To 1 Step -1
                mintSx(mintN) += 1
                If mintSx(mintN) <> 3 Then Exit For
                mintSx(mintN) = 0
            Next mintN
            ' mintN is 0 only when the loop ran to its end, meaning every x digit wrapped and IX
            ' passed 80. Exit For always leaves mintN at 1 or more.
            If mintN = 0 Then
                mintIX = 0
                mintIY += 1
                For mintN = mintNIter To 1 Step -1
                    mintSy(mintN) += 1
                    If mintSy(mintN) <> 3 Then Exit For
                    mintSy(mintN) = 0
                Next mintN
            End If
            If mintN = 0 Then
                mintIY = 0
                mintIZ += 1
                For mintN = mintNIter To 1 Step -1
                    mintSz(mintN) += 1
                    If mintSz(mintN) <> 3 Then Exit For
                    mintSz(mintN) = 0
                Next mintN
            End If
            ' All three odometers wrapped, so 81³ = 531,441 positions have been visited. The rule
            ' keeps 20⁴ = 160,000 of them.
            If mintN = 0 Then
                '' Finished!
                mintIZ = 0
                mblnDrawing = False
                ToolTip1.SetToolTip(picMenger, "")  '' Disable help for Menger sponge.
                Exit Do
            End If

            '' Feststellen, ob die vorgegebene Zeit bereits verstrichen ist.
            mdtmNow = System.DateTime.Now
            ' The test comes at the end of the loop, so at least one position is processed per
            ' call even with a zero budget.
            mdtsDT = mdtmNow.Subtract(mdtmStartTime)

        Loop Until mdtsDT.TotalMilliseconds > vdblMilliSec

    End Sub

#End Region

#Region " Hilfe-Dialog "

    Private Sub Form_HelpButtonClicked( _
      ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) _
      Handles MyBase.HelpButtonClicked
        ' Cancelling the event stops the standard help handling after the hint is shown.
        modMain.gHelp.ShowHint(False, modMain.gWinOpt)
        e.Cancel = True
    End Sub

#End Region

End Class
