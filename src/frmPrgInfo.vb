' Shows the program information dialog: up to four title lines, the version, a credits text
' assembled from the installation, and behind them an animated Sierpinski tetrahedron drawn point
' by point into a bitmap. The constructor builds all the text and records the design-time frame
' and oval proportions. CallShow then seeds the colours and geometry and shows the form, and Shown
' starts the timer. meintCancelTask is the switch shared by all of these. Layout and cmdStart set
' Restart, which makes the next tick rebuild the bitmap. OK, Enter, Escape and a user close set
' OK, which makes the next tick close the form. Shadows are drawn only when ShadowPos, fed the
' current date and time, reports the day side.
#Region "usings"

Imports System.ComponentModel
Imports System.Text
Imports Vokabeltrainer.modCommonControl
Imports Vokabeltrainer.modCommonVar
#End Region   'usings

#Region "Interface"

Friend Class frmPrgInfo
    Inherits Form

#Region "Definitions"
    Private Const meintForm As genuForm = genuForm.PrgInfo
    ''' <summary>
    ''' Stays False until the constructor finishes. Layout, the timer tick and hsbAngle ignore
    ''' events until then, and the Size setters receive it.
    ''' </summary>
    Private mblnInitializeDone As Boolean
#End Region  'Definitions
    '=========================================================
#Region "Timer"
    ''' <summary>
    ''' Timer period. Each tick also spends this value divided by 15 (about 6.7 ms) drawing points.
    ''' </summary>
    Private Const mintTIMER_INTERVAL_ms As Integer = 100

    ''' <summary>
    ''' State read by the timer tick. None keeps drawing, Restart rebuilds the bitmap and geometry,
    ''' and any other value hides and closes the form.
    ''' </summary>
    Private Enum menuCancelTask
        None
        OK
        Restart
    End Enum

    '==========================================================
    Private Const mintM_TITLE As Integer = 4
    ''' <summary>
    ''' Indexed 1 to 4, with index 0 unused.
    ''' </summary>
    Private lblTitle(mintM_TITLE) As Label
    '==========================================================
    Private Const mintX As Integer = 1
    ''' <summary>
    ''' With mintX these are axis indices 1 to 3, used as the last index of the coordinate arrays.
    ''' Slot 0 of those arrays stays unused, except in mintZx and mintZy, where it holds the apex.
    ''' </summary>
    Private Const mintY As Integer = 2
    Private Const mintZ As Integer = 3
#End Region   'Timer
    '==========================================================
#Region "Locals"
    ''' <summary>
    ''' Each area is one side face of the tetrahedron, and each corner is one of that face's three
    ''' vertices. Both index ranges start at 1.
    ''' </summary>
    Private Const mintAREA_1 As Integer = 1
    Private Const mintAREA_2 As Integer = 2
    Private Const mintAREA_3 As Integer = 3
    Private Const mintCORNER_TOP As Integer = 1
    Private Const mintCORNER_LEFT As Integer = 2
    Private Const mintCORNER_RIGHT As Integer = 3

    '==========================================================
    Private Const mdblPI As Double = 3.14159265358979
    '==========================================================
#End Region  'Locals
    '=========================================================
#Region "Module Locals"
    ''' <summary>
    ''' Shared by the buttons, Layout and the timer tick. SierpinskiRestart sets it back to None.
    ''' </summary>
    Private meintCancelTask As menuCancelTask

    Private mblnWELRONOR As Boolean
    Private mblnLANMETO As Boolean
    Private mblnTheo As Boolean
    Private mblnFachK As Boolean

    ''' <summary>
    ''' Design-time height/width ratio of lblShpFrame, plus the oval's offset and size as fractions
    ''' of the frame, so Layout can rescale both and keep their proportions.
    ''' </summary>
    Private mdblFrameRatio As Double
    Private mdblOvalL As Double
    Private mdblOvalT As Double
    Private mdblOvalW As Double
    Private mdblOvalH As Double
    ''' <summary>
    ''' Design-time width of txtCopyright, which Layout uses to reserve the right-hand column.
    ''' </summary>
    Private mintCopyrightWidth_Px As Integer
#End Region  'Module Locals
    '=========================================================
#Region "Sierpinski"
    ''' <summary>
    ''' Colours of the front faces (two shades), the back faces and the shadow. The drawing loop
    ''' compares pixels against them to decide what may be overwritten, so they need to differ from
    ''' each other.
    ''' </summary>
    Private mcolFront(mintAREA_2) As Color, mcolBack As Color, mcolShadow As Color
    Private mdblSqr2o3 As Double
    Private mdblSqr3o4 As Double
    Private mdblSqr1o12 As Double
    ''' <summary>
    ''' Model coordinates, indexed (area, corner, axis), of a tetrahedron with unit edges. The base
    ''' corners are (0,0,0), (1,0,0) and (1/2,√(3/4),0), and the apex (1/2,√(1/12),√(2/3)) sits
    ''' above the base centroid, at distance 1 from each base corner.
    ''' </summary>
    Private mdblP(mintZ, 3, mintAREA_3) As Double
    ''' <summary>
    ''' Ellipse radii and centre in pixels, and the rotation angle in degrees taken from hsbAngle.
    ''' </summary>
    Private mdblRx As Double, mdblRy As Double, mdblCX As Double, mdblCY As Double, mdblAng As Double
    ''' <summary>
    ''' Screen positions of the apex (index 0) and of the three base corners (indices 1 to 3).
    ''' </summary>
    Private mintZx(mintCORNER_RIGHT) As Integer
    Private mintZy(mintCORNER_RIGHT) As Integer
    Private mdblIAng As Double
    ''' <summary>
    ''' For each face: whether it counts as facing the viewer, and which of the two front shades it
    ''' uses.
    ''' </summary>
    Private mblnAtFront(mintAREA_3) As Boolean
    Private mintColFrontInd(mintAREA_3) As Integer
    ''' <summary>
    ''' Affine map from model to pixels: pixel = (mdblNullX, mdblNullY) + Σ over the axes of
    ''' mdblPtoScr(axis)·coordinate.
    ''' </summary>
    Private mdblNullX As Double
    Private mdblNullY As Double
    Private mdblPtoScrX(mintZ) As Double
    Private mdblPtoScrY(mintZ) As Double
    ''' <summary>
    ''' Written through ShadowPos; shadows are drawn only while this is True.
    ''' </summary>
    Private mblnDay As Boolean
    ''' <summary>
    ''' Horizontal offset per unit of height, filled by ShadowPos and used to drop each point onto
    ''' the z = 0 plane.
    ''' </summary>
    Private mdblShadowVect(mintY) As Double
    ''' <summary>
    ''' Drawing surface held by this form. It is disposed and replaced on each restart.
    ''' </summary>
    Private mBmpBitmap As clsBitmap
    ''' <summary>
    ''' Current chaos-game point of each face, indexed (area, axis).
    ''' </summary>
    Private mdblQ(mintZ, mintAREA_3) As Double
#End Region  'Sierpinski

#Region "WinUI"
    ''' <summary>
    ''' Hides the angle bar, the shadow inputs and the start button, then prepares colours, geometry
    ''' and bitmap before showing the form. This way the first tick already has a bitmap to draw
    ''' into.
    ''' </summary>
    Friend Sub CallShow()


        cmdStart.Visible = False
        lblAngle.Visible = False
        lblAng.Visible = False
        hsbAngle.Visible = False
        lblShadowX.Visible = False
        txtShadowX.Visible = False
        lblShadowY.Visible = False
        txtShadowY.Visible = False
        SierpinskiInit()
        SierpinskiRestart()
        gfrmFrame.ShowWithCmdGen(Me, genuForm.PrgInfo)
    End Sub

    ''' <summary>
    ''' Hides Form.Size so that each new size first goes to SetAutoScaleModeOfSize, together with
    ''' the initialisation flag, and only then to the base property.
    ''' </summary>
    Public Overloads Property Size As Size
        Get
            Return MyBase.Size
        End Get
        Set(ByVal value As Size)
            SetAutoScaleModeOfSize(Me, value, mblnInitializeDone, genuForm.PrgInfo, False)
            MyBase.Size = value
        End Set
    End Property

    ''' <summary>
    ''' Same pattern as Size, for the client area.
    ''' </summary>
    Public Overloads Property ClientSize As Size
        Get
            Return MyBase.ClientSize
        End Get
        Set(ByVal value As Size)
            SetAutoScaleModeOfClientSize(Me, value, mblnInitializeDone, genuForm.PrgInfo, False)
            MyBase.ClientSize = value
        End Set
    End Property

#End Region   'WinUI

    Public Sub New()
        MyBase.New()

        InitializeComponent()
        clsMonoProblem.InitializeComponent2(Me)




        ' Array over the four designer labels, so the title loops below can index them 1 to 4.
        lblTitle(1) = lblTitle_1
        lblTitle(2) = lblTitle_2
        lblTitle(3) = lblTitle_3
        lblTitle(4) = lblTitle_4


        ' Either the WELRONOR flag or the LANMETO and Theo flags get set. mblnFachK also needs one
        ' of the two dictionary files to be installed. Any other publisher is reported through
        ' UnexpectedCase.
        mblnWELRONOR = False : mblnLANMETO = False : mblnFachK = False : mblnTheo = False
        Select Case gAccess.Publisher
            Case genuPublisher.WELRONOR
                mblnWELRONOR = True
                mblnFachK = FileExists(gInstallInfo.PathInstalled(clsFile.menuFolder.Data_Dic), "FachK-Wi-De-En.lfg") _
                   Or FileExists(gInstallInfo.PathInstalled(clsFile.menuFolder.Data_Dic), "FachK-Wi-En-De.lfg")
            Case genuPublisher.FenraRel, genuPublisher.VR
                mblnLANMETO = True : mblnTheo = True
            Case Else
                UnexpectedCase("")
        End Select

        ' MaxInt keeps the ratio from dividing by a zero frame width. The oval values are
        ' fractions: an oval 20 px right of a 200 px wide frame gives mdblOvalL = 0.1, which
        ' Layout turns into 40 px for a 400 px frame.
        mdblFrameRatio = lblShpFrame.Height / MaxInt(lblShpFrame.Width, 1)
        mdblOvalL = (lblShpOval.Left - lblShpFrame.Left) / lblShpFrame.Width
        mdblOvalT = (lblShpOval.Top - lblShpFrame.Top) / lblShpFrame.Height
        mdblOvalW = lblShpOval.Width / lblShpFrame.Width
        mdblOvalH = lblShpOval.Height / lblShpFrame.Height
        mintCopyrightWidth_Px = txtCopyright.Width
        txtCopyright.Visible = True

        Ty(Me, ToolTip1, genuForm.PrgInfo, Ty("Informationen zum Programm§02735§"), clsUserInterface.menuResolveMode.FirstTime)
        gColors.NewColors(Me, genuForm.PrgInfo, clsColors.menuResolveMode.FirstTime)
        Icon = gfrmFrame.Icon

        picLogo.Image = gInstallInfo.LoadImage(clsFile.menuType.Logo, "", "")


        picLogo.BackColor = gfrmFrame.picLogo.BackColor
        picLogo.Visible = gAccess.PrgInfo_Logo
        ' Y walks down from the logo's top as the title lines are placed.
        Dim Y As Integer = picLogo.Top
        Dim i As Integer
        For i = 1 To mintM_TITLE
            lblTitle(i).Text = ""
        Next  ' i
        Dim strTitle As String = gInstallInfo.ProgramTitle(True, True, gAccess)
        ' Known titles are split into fixed lines. The match is against translated strings, so
        ' these Ty texts have to equal what ProgramTitle returns.
        Select Case strTitle
            Case Ty("Vokabeltrainer§02736§"), Ty("Wellerels Vokabeltrainer§02737§"), Ty("Wellerel Vokabeltrainer§02738§")
                i = 1
                If mblnWELRONOR Then
                    lblTitle(i).Text = Ty("Wellerel§02739§")
                    i += 1
                End If
                lblTitle(i).Text = Ty("Vokabeltrainer§02740§")
            Case Ty("Wortschatztrainer§02741§"), Ty("Wellerels Wortschatztrainer§02742§"), Ty("Wellerel Wortschatztrainer§02743§")
                lblTitle(1).Text = Ty("Wellerel§02744§")
                lblTitle(2).Text = Ty("Wortschatztrainer§02745§")
            Case Ty("Business English Wortschatztrainer§02746§"), Ty("Business English Wortschatztrainer (Demoversion)§02747§")
                lblTitle(1).Text = Ty("Wellerel§02748§")
                lblTitle(2).Text = Ty("Business English§02749§")
                lblTitle(3).Text = Ty("Wortschatztrainer§02750§")
            Case Ty("Business Englisch Wortschatztrainer§02751§"), Ty("Business Englisch Wortschatztrainer (Demoversion)§02752§")
                lblTitle(1).Text = Ty("Wellerel§02753§")
                lblTitle(2).Text = Ty("Business Englisch§02754§")
                lblTitle(3).Text = Ty("Wortschatztrainer§02755§")
            Case Ty("Vokabeltrainer Hebräisch • Griechisch • Lateinisch§02756§")
                lblTitle(1).Text = Ty("Vokabeltrainer§02757§")
                ' Indents of 2, 4 and 6 spaces stagger the three language lines.
                lblTitle(2).Text = New String(" "c, 2) & "· " & Ty("Hebräisch§02758§")
                lblTitle(3).Text = New String(" "c, 4) & "· " & Ty("Griechisch§02759§")
                lblTitle(4).Text = New String(" "c, 6) & "· " & Ty("Lateinisch§02760§")
            Case Ty("Vokabeltrainer Hebräisch • Griechisch • Lateinisch (Demoversion)§02761§")
                lblTitle(1).Text = Ty("Vokabeltrainer-Demo§02762§")
                lblTitle(2).Text = New String(" "c, 2) & "· " & Ty("Hebräisch§02763§")
                lblTitle(3).Text = New String(" "c, 4) & "· " & Ty("Griechisch§02764§")
                lblTitle(4).Text = New String(" "c, 6) & "· " & Ty("Lateinisch§02765§")
            Case Else
                ' Delete assumed precursers:
                Dim strPrecurser As String = Ty("Vokabeltrainer§02766§") & " "
                If StrBeginsWith(strTitle, strPrecurser, True) Then
                    lblTitle(1).Text = Trim(strPrecurser)
                    lblTitle(2).Text = Mid(strTitle, Len(strPrecurser) + 1)
                Else
                    lblTitle(1).Text = strTitle
                End If
        End Select

        For i = 1 To mintM_TITLE
            lblTitle(i).Visible = Not String.IsNullOrEmpty(lblTitle(i).Text)
            lblTitle(i).Top = Y : Y += IIfInt(String.IsNullOrEmpty(lblTitle(i).Text), Pix(0), Pix(30))
        Next  ' i
        Y += IIfInt(String.IsNullOrEmpty(lblTitle(2).Text), Pix(2), Pix(16))
        Y = MaxInt(Y, picLogo.Bottom + Pix(16))

        lblVersion.Top = Y : lblVersion.Text = Tx(Ty("Version ~1§02767§"), New String() {clsInstallInfo.VersionString(40050, clsInstallInfo.menuVersionFormat.VersionSubBuild, 1) & ""})
        Dim H As Integer = MaxInt(lblVersion.Bottom, picLogo.Bottom)
        If mblnLANMETO Then
            H += Pix(24)
            SetBoundsYAndHeight(txtCopyright, H, MinMaxInt(cmdOK.Top - Pix(8) - H, Pix(16), Pix(410)))
        Else
            H += Pix(48)
            SetBoundsYAndHeight(txtCopyright, H, MaxInt(cmdOK.Top - Pix(8) - H, Pix(16)))
        End If
        ' Credits are appended line by line. The templates use ~1, ~2 and so on as placeholders
        ' that Tx fills, and any "|" in the result becomes a line break at the end.
        Dim Info As New StringBuilder
        If mblnWELRONOR Then
            Info.Append(Tx("© ~1 Wellerel KG, Berlin und München", New String() {gAccess.PrgInfo_CopyrightYearWELRONOR}))
            Info.Append(vbCrLf)
        End If
        If mblnLANMETO Then
            If gAccess.VersionMin(genuVersion.V6) Then
                Info.Append(Tx("© ~1 Jalritro & Garrovo, Göttingen", New String() {gAccess.PrgInfo_CopyrightYearFenraRel}) & vbCrLf)
            Else
                Info.Append(Tx("© ~1 R. Bellelor Verlag, Wuppertal, und Verlag Jalritro & Garrovo, Göttingen", New String() {gAccess.PrgInfo_CopyrightYearFenraRel}) & vbCrLf)
            End If
        End If
        Dim strCopyright As String
        If mblnWELRONOR Then
            strCopyright = Tx("© ~1 Max Mustermann, Musterstadt", New String() {gAccess.PrgInfo_CopyrightYearSoftware})
            Info.Append(Tx(Ty("Software: ~1§07467§"), New String() {strCopyright}) & vbCrLf & vbCrLf)
        Else
            strCopyright = Tx("© ~1 Max Mustermann, Musterstadt", New String() {gAccess.PrgInfo_CopyrightYearSoftware})
            Info.Append(Tx(Ty("Software: ~1§07468§"), New String() {strCopyright}) & vbCrLf & vbCrLf)
        End If
        ' The speech-recognition credit appears only when gHAPI reports a language.
        If gHAPI.HasLang Then Info.Append(Tx("LHAPI speech recognition: © ~1 Wevosys GmbH", New String() {gAccess.PrgInfo_CopyrightYearHAPI}) & vbCrLf)
        If mblnLANMETO Then
            Info.Append(Tx(Ty("Wortschätze: ~1§02773§"), New String() {"© Jalritro & Garrovo, Göttingen"}))
            Info.Append(vbCrLf & vbCrLf & Tx(Ty("Hebräischer Bibeltext: ~1§02774§"), New String() {"Biblia Hebraica Stuttgartensia"}))
            Info.Append(vbCrLf & Tx(Ty("herausgegeben von ~1§08304§"), New String() {"K. Elliger, W. Rudolph, H.P. Rüger"}))
            Info.Append(vbCrLf & "© 1983/1990 Deutsche Bibelgesellschaft")
            Info.Append(vbCrLf & vbCrLf & Tx(Ty("Griechischer Bibeltext: ~1, gemeinsam herausgegeben von ~2, 27. Auflage des Nestle-Aland = 4. Auflage des Greek New Testament§02775§"), New String() {"Nestle-Aland: Novum Testamentum Graece", "Barbara Aland, Kurt Aland, Johannes Karavidopoulos, Carlo M. Martini, Bruce M. Metzger"}))
            Info.Append(vbCrLf & "© 1993 Deutsche Bibelgesellschaft, Stuttgart")
            Info.Append(vbCrLf & vbCrLf & Tx(Ty("Deutscher Bibeltext: ~1§02776§"), New String() {"Die Bibel. Elberfelder Übersetz."}))
            Info.Append(vbCrLf & "© 1985/1991/2006 R. Bellelor Verlag, Wuppertal" & vbCrLf & vbCrLf)
        End If
        If mblnTheo Then
            Info.Append(Ty("Vertonungen und Auswahl der bibl. Beispielsätze§02777§"))
            Info.Append(vbCrLf & "© 2004, 2007, 2011 Max Mustermann, Musterstadt" & vbCrLf)
            Info.Append(vbCrLf)
        End If
        ' The music and picture credits depend on matching files being present in the installed
        ' data folders, not on the publisher.
        If FileExists(gInstallInfo.PathInstalled(clsFile.menuFolder.Data_Mid), "*.mid") Or FileExists(gInstallInfo.PathInstalled(clsFile.menuFolder.Data_Mid), "*.mp3") Then Info.Append(Tx(Ty("Musik: ~1§02778§"), New String() {"© Erika Musterfrau, www.musik.example"}) & vbCrLf)
        If FileExists(gInstallInfo.PathInstalled(clsFile.menuFolder.Data_Mrg), clsFile.FileName(genuVersion.V5, clsFile.menuType.Merge_) & "*" & gstrSUFFIX_MR(genuVersion.V5)) Then Info.Append(Tx(Ty("Bilder: ~1§02779§"), New String() {"© New Vision Technologies Inc., Ontario"}) & vbCrLf)
        If mblnTheo Then Info.Append(Tx(Ty("Zeichensätze ~1 / ~2: ~3§02780§"), New String() {"BwHeb*", "BwGrk*", "© BibleWorks, LCC."}) & vbCrLf)
        If mblnWELRONOR AndAlso gInstallInfo.HasGrundwortschatz() Then
            strCopyright = Tx("© ~1 Wellerel KG, Berlin und München", New String() {gAccess.PrgInfo_CopyrightYearWELRONOR})
            Info.Append(Tx(Ty("Grundwortschätze: ~1§07470§"), New String() {strCopyright}) & vbCrLf)
        End If
        If mblnFachK Then
            Info.Append(vbCrLf & Tx(Ty("~1 (Gekürzte Ausgabe des ~2 mit Genehmigung von ~3):§08305§"), New String() {"Wellerel Fachwörterbuch Kompakt Wirtschaft", "Routledge German Dictionary of Business, Commerce and Finance", "Routledge Ltd. London"}))
            Info.Append(" " & Tx("© 2000, ~1 Wellerel Fachverlag GmbH, München", New String() {gAccess.PrgInfo_CopyrightYearWELRONOR}) & vbCrLf)
        End If
        Info.Append(vbCrLf)
        Info.Append(Tx(Ty("Diese Software verwendet den MP3-Encoder ~1 (siehe ~2) und den MP3-Decoder ~3 (siehe ~4) unter der ~5.§02784§"), New String() {"LAME", clsURL.LAMEMain, "Mpg123", clsURL.Mpg123Main, "Lesser General Public License (LGPL)"}) & vbCrLf)
        Info.Append(vbCrLf)
        ' WELRONOR and LANMETO both get the support label, with LANMETO putting the address on its
        ' own line. Every other case asks for suggestions instead.
        If mblnWELRONOR Then
            Info.Append(Ty("Technischer Support:§02785§") & " " & clsURL.SupportEMail(genuVersion.V5))
        ElseIf mblnLANMETO Then
            Info.Append(Ty("Technischer Support:§02786§") & vbCrLf & clsURL.SupportEMail(genuVersion.V5))
        Else
            Info.Append(Ty("Verbesserungsvorschläge senden Sie bitte an:§02787§") & " " & clsURL.SupportEMail(genuVersion.V5))
        End If
        ' Moves the caret to the start so the box does not open with its text selected.
        With txtCopyright : .Text = SReplace(Info.ToString, "|", vbCrLf, False) : .SelectionStart = 0 : .SelectionLength = 0 : End With

        mblnInitializeDone = EarlyInitializeDone()
        mblnInitializeDone = True
    End Sub


    Private Sub Form_Activated(ByVal vsndSender As Object, ByVal vevebEventArgs As EventArgs) Handles MyBase.Activated
        BTFActivated(Me, genuForm.PrgInfo)
    End Sub

    ''' <summary>
    ''' Starts the timer only here, so drawing begins once the form is shown. SierpinskiDraw also
    ''' returns at once while the form is not visible.
    ''' </summary>
    Private Sub Form_Shown(ByVal vsndSender As Object, ByVal vevebEventArgs As EventArgs) Handles MyBase.Shown

        BTFShown(Me, genuForm.PrgInfo)
        ControlsBTF()
        SierpinskiTimerSet()
        MousePointerDefault()

        gHelp.SetTopic(Me, gUser, gWinOpt, Nothing, genuVersion.V1, clsSystems.menuType.Learn)

        SecureSetFocus(cmdOK)
    End Sub

    ''' <summary>
    ''' Enter and Escape both act like OK.
    ''' </summary>
    Private Sub frmPrgInfo_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles MyBase.KeyPress
        Select Case e.KeyChar
            Case ChrW(Keys.Return), ChrW(Keys.Escape)
                cmdOK_Click(Nothing, Nothing) : e.Handled = True
        End Select

    End Sub

    ''' <summary>
    ''' A user close is cancelled and turned into OK, so the form closes from the timer tick once
    ''' drawing has stopped.
    ''' </summary>
    Private Sub frmPrgInfo_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles MyBase.FormClosing
        If UserIsClosing(Me, e) Then cmdOK_Click(Nothing, Nothing) : e.Cancel = True
    End Sub

    ''' <summary>
    ''' Lays out the right-hand text column and fits the frame and oval into the space left of it.
    ''' It then requests a restart so the next tick rebuilds the bitmap for the new size.
    ''' </summary>
    Private Sub Form_Layout(ByVal vsndSender As Object, ByVal vlayEventArgs As LayoutEventArgs) Handles MyBase.Layout

        If Not mblnInitializeDone Then Exit Sub

        If Not LayoutAffectsControl(vlayEventArgs, Me) Then Exit Sub

        Dim lngWidth_Pix As Integer = mintCopyrightWidth_Px + Pix(29)

        Dim lngRight As Integer = Me.ClientRectangle.Width - lngWidth_Pix
        If lngRight <= Pix(80) Then Exit Sub
        picLogo.Left = lngRight
        Dim i As Short
        For i = 1 To mintM_TITLE
            ' Titles sit Pix(8) right of the logo, or take the logo's position when it is hidden.
            lblTitle(i).Left = IIfInt(picLogo.Visible, picLogo.Right + Pix(8), picLogo.Left)
        Next  ' i
        lblVersion.Left = lngRight

        txtCopyright.Left = lngRight
        If mblnLANMETO Then
            txtCopyright.Height = MinMaxInt(Me.ClientRectangle.Height - Pix(16) - cmdOK.Height - Pix(16) - txtCopyright.Top, Pix(16), Pix(410))
        Else
            txtCopyright.Height = MaxInt(Me.ClientRectangle.Height - Pix(16) - cmdOK.Height - Pix(16) - txtCopyright.Top, Pix(16))
        End If

        Dim lngFramePosCX As Integer = lngRight
        Dim lngFramePosCY As Integer = Me.ClientRectangle.Height
        Dim lngFrameHeight As Integer, lngFrameWidth As Integer
        ' Fits the design ratio into the free area. With ratio 1.2 in 300 × 500 px: 500/300 ≈ 1.67
        ' > 1.2, so width 300 and height 360, placed (500 − 360) \ 2 = 70 px from the top.
        If mdblFrameRatio < lngFramePosCY / lngFramePosCX Then
            lngFrameWidth = lngFramePosCX : lngFrameHeight = CInt(lngFramePosCX * mdblFrameRatio)
        Else
            lngFrameHeight = lngFramePosCY : lngFrameWidth = CInt(lngFramePosCY / mdblFrameRatio)
        End If
        lblShpFrame.SetBounds((lngFramePosCX - lngFrameWidth) \ 2, (lngFramePosCY - lngFrameHeight) \ 2, lngFrameWidth, lngFrameHeight)
        ' The oval keeps its design fractions of the frame; SierpinskiRestart derives the figure's
        ' ellipse from it.
        lblShpOval.SetBounds(CInt(lblShpFrame.Left + mdblOvalL * lblShpFrame.Width), CInt(lblShpFrame.Top + mdblOvalT * lblShpFrame.Height), CInt(mdblOvalW * lblShpFrame.Width), CInt(mdblOvalH * lblShpFrame.Height))

        ' The picture box covers the whole client area behind the other controls, which is why
        ' ControlsBTF follows.
        SetBoundsSize(picSierpinski, Me.ClientRectangle.Width, Me.ClientRectangle.Height)


        SetBoundsLocation(cmdOK, Me.ClientRectangle.Width - Pix(29) - cmdOK.Width, Me.ClientRectangle.Height - Pix(16) - cmdOK.Height)

        ControlsBTF()

        ' A resize outdates the bitmap size and the corner positions; the next tick picks this up.
        meintCancelTask = menuCancelTask.Restart
    End Sub

    ''' <summary>
    ''' Keeps logo, texts and button above picSierpinski. Any exception while reordering is ignored.
    ''' </summary>
    Private Sub ControlsBTF()
        Try
            picLogo.BringToFront()
            lblTitle_1.BringToFront()
            lblTitle_2.BringToFront()
            lblTitle_3.BringToFront()
            lblTitle_4.BringToFront()
            lblVersion.BringToFront()
            txtCopyright.BringToFront()
            cmdOK.BringToFront()
        Catch ex As System.Exception
            ' Not to worry:
        End Try
    End Sub

    ''' <summary>
    ''' Only records the request; the next timer tick hides and closes the form.
    ''' </summary>
    Private Sub cmdOK_Click(ByVal vsndSender As Object, ByVal veveEventArgs As EventArgs) Handles cmdOK.Click
        meintCancelTask = menuCancelTask.OK
    End Sub


    ''' <summary>
    ''' Rebuilds the drawing with the current angle on the next tick. The button is hidden in
    ''' CallShow.
    ''' </summary>
    Private Sub cmdStart_Click(ByVal vsndSender As Object, ByVal veveEventArgs As EventArgs) Handles cmdStart.Click
        meintCancelTask = menuCancelTask.Restart
    End Sub

    ''' <summary>
    ''' Computes the horizontal shadow offset per unit of height and whether the place is on the day
    ''' side. Inputs are a place in degrees (vdblLe, vdblWi), a day count vdblDa and a fraction of
    ''' the day vdblTI. The place becomes a unit direction, the frame is rotated by the axial tilt
    ''' and by the position in a 365.256-day cycle, a basis is built around the rotated direction,
    ''' inverted, and the z axis projected through it.
    ''' </summary>
    Private Sub ShadowPos(ByVal vdblLe As Double, ByVal vdblWi As Double, ByVal vdblDa As Double, ByVal vdblTI As Double, ByRef rdblShadowX As Double, ByRef rdblShadowY As Double, ByRef rblnDay As Boolean)
        ' Achtung: Nicht kritisch, daher kein Resume Next eingesetzt *
        ' vdblLe und vdblWi in Grad, vdblDa in Tagen, vdblTI als Tagesbruchteil *
        Dim vshoRow As Integer, vshoColumn As Integer
        Dim vdblT(mintZ, mintZ) As Double, vdblSin(mintZ) As Double, vthtST1(mintZ, mintZ) As Double, vthtST2(mintZ, mintZ) As Double
        Dim vperST1(mintZ, mintZ) As Double, tstTd(mintZ, mintZ) As Double, vthtS(mintZ, mintZ) As Double, doASpr As Double
        Dim vdblSprVl As Double, vdblPmP(mintZ) As Double, vdblVecPro(mintZ) As Double, vdblVectorLength As Double
        Dim VdblPl(mintZ) As Double, vdblDump(mintZ) As Double
        Dim vdblPkSiF(mintZ) As Double, vdblPrj(mintY) As Double

        ' Neigung der Erdachse (23,45° im Bogenmaß)
        doASpr = 0.40927970959266985
        ' Grad -> Bogenmaß
        vdblLe *= 0.017453292519943278
        vdblWi *= 0.017453292519943278
        ' Time of day turns the longitude by a full circle per day, with no change at vdblTI =
        ' 0.5; vdblTI = 0.75 subtracts π/2. The next line adds the share of the 365.256-day cycle
        ' since day 36881, so 91.314 days later adds π/2.
        vdblLe -= (vdblTI - 0.5) * 6.28318530717958
        vdblLe += ((vdblDa - 36881) Mod 365.256) / 365.256 * 6.28318530717958

        ' Beobachtungsrichtung
        vdblSin(mintX) = Math.Sin(vdblLe) * Math.Cos(vdblWi)
        vdblSin(mintY) = Math.Sin(vdblWi)
        vdblSin(mintZ) = -Math.Cos(vdblLe) * Math.Cos(vdblWi)


        ' Ausgangsmatrix *
        For vshoRow = mintX To mintZ
            For vshoColumn = mintX To mintZ
                vdblT(vshoRow, vshoColumn) = 0
            Next  ' vshoColumn
        Next  ' vshoRow
        vdblT(mintX, mintX) = 1
        vdblT(mintY, mintY) = 1
        vdblT(mintZ, mintZ) = 1

        ' Drehung um die x-Achse (Neigung der Erdachse)
        vthtST1(mintX, mintX) = 1
        vthtST1(mintX, mintY) = 0
        vthtST1(mintX, mintZ) = 0
        vthtST1(mintY, mintX) = 0
        vthtST1(mintY, mintY) = Math.Cos(doASpr)
        vthtST1(mintY, mintZ) = -Math.Sin(doASpr)
        vthtST1(mintZ, mintX) = 0
        vthtST1(mintZ, mintY) = Math.Sin(doASpr)
        vthtST1(mintZ, mintZ) = Math.Cos(doASpr)

        ' Multiplies vdblT by the transpose of vthtST1 (the column index picks the row of
        ' vthtST1). Since vdblT is the identity, vperST1 becomes that transpose.
        For vshoRow = mintX To mintZ
            For vshoColumn = mintX To mintZ
                vperST1(vshoRow, vshoColumn) = _
                vdblT(vshoRow, mintX) * vthtST1(vshoColumn, mintX) + _
                vdblT(vshoRow, mintY) * vthtST1(vshoColumn, mintY) + _
                vdblT(vshoRow, mintZ) * vthtST1(vshoColumn, mintZ)
            Next  ' vshoColumn
        Next  ' vshoRow

        ' Drehung um die y-Achse (Stellung im Jahr)
        vdblSprVl = ((vdblDa - 36881) Mod 365.256) / 365.256 * 6.28318530717958
        vthtST1(mintX, mintX) = Math.Cos(vdblSprVl)
        vthtST1(mintX, mintY) = 0
        vthtST1(mintX, mintZ) = Math.Sin(vdblSprVl)
        vthtST1(mintY, mintX) = 0
        vthtST1(mintY, mintY) = 1
        vthtST1(mintY, mintZ) = 0
        vthtST1(mintZ, mintX) = -Math.Sin(vdblSprVl)
        vthtST1(mintZ, mintY) = 0
        vthtST1(mintZ, mintZ) = Math.Cos(vdblSprVl)

        ' Same product again, now with the year rotation, giving the combined orientation vthtS.
        For vshoRow = mintX To mintZ
            For vshoColumn = mintX To mintZ
                vthtS(vshoRow, vshoColumn) = _
                vperST1(vshoRow, mintX) * vthtST1(vshoColumn, mintX) + _
                vperST1(vshoRow, mintY) * vthtST1(vshoColumn, mintY) + _
                vperST1(vshoRow, mintZ) * vthtST1(vshoColumn, mintZ)
            Next  ' vshoColumn
        Next  ' vshoRow


        ' Orientierung *
        For vshoRow = mintX To mintZ
            ' Row Y of the combined rotation is kept as the reference axis for the cross products
            ' below.
            vdblPkSiF(vshoRow) = vthtS(mintY, vshoRow)
        Next  ' vshoRow

        ' Transponieren
        For vshoRow = mintX To mintZ
            For vshoColumn = mintX To mintZ
                vthtST1(vshoColumn, vshoRow) = vthtS(vshoRow, vshoColumn)
            Next  ' vshoColumn
        Next  ' vshoRow

        ' Row vector vdblSin times vthtS (vthtST1 now holds its transpose), which gives the
        ' place's direction in the rotated frame. A negative z component then marks the day side;
        ' rblnDay is only ever set to True, otherwise the caller's value stays.
        For vshoColumn = mintX To mintZ
            vdblVecPro(vshoColumn) = _
            vdblSin(mintX) * vthtST1(vshoColumn, mintX) + _
            vdblSin(mintY) * vthtST1(vshoColumn, mintY) + _
            vdblSin(mintZ) * vthtST1(vshoColumn, mintZ)
        Next  ' vshoColumn

        ' (Tagseite)*
        If vdblVecPro(mintZ) < 0 Then rblnDay = True


        ' Vektorprodukte *
        vdblPmP(mintX) = vdblVecPro(mintY) * vdblPkSiF(mintZ) - vdblVecPro(mintZ) * vdblPkSiF(mintY)
        vdblPmP(mintY) = vdblVecPro(mintZ) * vdblPkSiF(mintX) - vdblVecPro(mintX) * vdblPkSiF(mintZ)
        vdblPmP(mintZ) = vdblVecPro(mintX) * vdblPkSiF(mintY) - vdblVecPro(mintY) * vdblPkSiF(mintX)


        ' Einheitsvektoren
        vdblVectorLength = (vdblPmP(mintX) * vdblPmP(mintX)) + (vdblPmP(mintY) * vdblPmP(mintY)) + (vdblPmP(mintZ) * vdblPmP(mintZ))
        ' vdblPmP is the direction crossed with the reference axis. Scaling is skipped for a
        ' zero-length result, which then stays all zero.
        If vdblVectorLength > 0 Then
            vdblVectorLength = Math.Sqrt(vdblVectorLength)
            For vshoRow = mintX To mintZ : vdblPmP(vshoRow) /= vdblVectorLength : Next  ' vshoRow
        End If
        ' VdblPl completes the basis as vdblPmP × direction and is scaled to unit length the same
        ' way.
        VdblPl(mintX) = vdblPmP(mintY) * vdblVecPro(mintZ) - vdblPmP(mintZ) * vdblVecPro(mintY)
        VdblPl(mintY) = vdblPmP(mintZ) * vdblVecPro(mintX) - vdblPmP(mintX) * vdblVecPro(mintZ)
        VdblPl(mintZ) = vdblPmP(mintX) * vdblVecPro(mintY) - vdblPmP(mintY) * vdblVecPro(mintX)
        vdblVectorLength = (VdblPl(mintX) * VdblPl(mintX)) + (VdblPl(mintY) * VdblPl(mintY)) + (VdblPl(mintZ) * VdblPl(mintZ))
        If vdblVectorLength > 0 Then
            vdblVectorLength = Math.Sqrt(vdblVectorLength)
            For vshoRow = mintX To mintZ : VdblPl(vshoRow) /= vdblVectorLength : Next  ' vshoRow
        End If

        ' Matrix*
        For vshoRow = mintX To mintZ : tstTd(vshoRow, mintX) = vdblPmP(vshoRow) : tstTd(vshoRow, mintY) = VdblPl(vshoRow) : tstTd(vshoRow, mintZ) = vdblVecPro(vshoRow) : Next  ' vshoRow

        ' Einheitsmatrix *
        For vshoRow = mintX To mintZ
            For vshoColumn = mintX To mintZ
                vthtST2(vshoRow, vshoColumn) = 0
            Next  ' vshoColumn
        Next  ' vshoRow
        ' tstTd holds vdblPmP, VdblPl and the direction as its columns. vthtST2 starts as the
        ' identity and receives the same row operations.
        vthtST2(mintX, mintX) = 1 : vthtST2(mintY, mintY) = 1 : vthtST2(mintZ, mintZ) = 1
        ' Gauss-Jordan elimination: clear below the diagonal and scale rows Y and Z, then clear
        ' above it and scale row X. Each step is skipped when the entry already has its target
        ' value, and vthtST2 ends up as the inverse of tstTd. For example, (mintY, −d/a, 1, 0)
        ' replaces row Y by row Y − (d/a)·row X, which zeroes its X entry.
        If tstTd(mintY, mintX) <> 0 Then Call ShadowPosChangeDE(tstTd, vthtST2, mintY, -tstTd(mintY, mintX) / tstTd(mintX, mintX), 1, 0)
        If tstTd(mintY, mintY) <> 1 Then Call ShadowPosChangeDE(tstTd, vthtST2, mintY, 0, 1 / tstTd(mintY, mintY), 0)
        If tstTd(mintZ, mintX) <> 0 Then Call ShadowPosChangeDE(tstTd, vthtST2, mintZ, -tstTd(mintZ, mintX) / tstTd(mintX, mintX), 0, 1)
        If tstTd(mintZ, mintY) <> 0 Then Call ShadowPosChangeDE(tstTd, vthtST2, mintZ, 0, -tstTd(mintZ, mintY) / tstTd(mintY, mintY), 1)
        If tstTd(mintZ, mintZ) <> 1 Then Call ShadowPosChangeDE(tstTd, vthtST2, mintZ, 0, 0, 1 / tstTd(mintZ, mintZ))
        If tstTd(mintX, mintZ) <> 0 Then Call ShadowPosChangeDE(tstTd, vthtST2, mintX, 1, 0, -tstTd(mintX, mintZ))
        If tstTd(mintY, mintZ) <> 0 Then Call ShadowPosChangeDE(tstTd, vthtST2, mintY, 0, 1, -tstTd(mintY, mintZ))
        If tstTd(mintX, mintY) <> 0 Then Call ShadowPosChangeDE(tstTd, vthtST2, mintX, 1, -tstTd(mintX, mintY), 0)
        If tstTd(mintX, mintX) <> 1 Then Call ShadowPosChangeDE(tstTd, vthtST2, mintX, 1 / tstTd(mintX, mintX), 0, 0)
        ' Inverse times (0, 0, 1), that is, its third column: the z axis expressed in the basis.
        For vshoRow = mintX To mintZ : vdblDump(vshoRow) = 0 * vthtST2(vshoRow, mintX) + 0 * vthtST2(vshoRow, mintY) + 1 * vthtST2(vshoRow, mintZ) : Next  ' vshoRow

        ' project *
        vdblPrj(mintX) = vdblDump(mintX) / vdblDump(mintZ)
        ' Together with the previous line, divides by the third coordinate so it becomes 1. The
        ' other two coordinates, negated and limited by MinMaxDbl to −1000…1000, are the shadow
        ' offsets.
        vdblPrj(mintY) = vdblDump(mintY) / vdblDump(mintZ)

        ' present orientation *
        rdblShadowX = MinMaxDbl(-vdblPrj(mintX), -1000, 1000)
        rdblShadowY = MinMaxDbl(-vdblPrj(mintY), -1000, 1000)
    End Sub


    ''' <summary>
    ''' Row operation for ShadowPos: row vshoProdTo of both matrices becomes rdblFac1·row X +
    ''' vdblFac2·row Y + vdblFac3·row Z. Arrays passed ByVal still share their elements, so the
    ''' caller's matrices change. Each column reads the target row's old entry before overwriting
    ''' it.
    ''' </summary>
    Private Shared Sub ShadowPosChangeDE(ByVal rdblD(,) As Double, ByVal rdblE(,) As Double, ByVal vshoProdTo As Short, ByVal rdblFac1 As Double, ByVal vdblFac2 As Double, ByVal vdblFac3 As Double)
        ' Achtung: Nicht kritisch, daher kein Resume Next eingesetzt *
        ' Zeilenumformung beider Matrizen *
        Dim vshoCol As Integer
        For vshoCol = mintX To mintZ
            rdblD(vshoProdTo, vshoCol) = rdblD(mintX, vshoCol) * rdblFac1 + rdblD(mintY, vshoCol) * vdblFac2 + rdblD(mintZ, vshoCol) * vdblFac3
            rdblE(vshoProdTo, vshoCol) = rdblE(mintX, vshoCol) * rdblFac1 + rdblE(mintY, vshoCol) * vdblFac2 + rdblE(mintZ, vshoCol) * vdblFac3
        Next  ' vshoCol
    End Sub

    '================================================================================
#Region "Sierpinski"

    ''' <summary>
    ''' Picks a random base colour, moves the back colour 0.8 of the way toward the black Sierpinski
    ''' colour, and places the second front shade halfway between. The colours are not changed again
    ''' on restart.
    ''' </summary>
    Friend Sub SierpinskiInit()
        mcolFront(mintAREA_1) = gColors.ColInfoSierpinski(RndInt(1, 3))
        mcolBack = clsColors.ColTransition(mcolFront(mintAREA_1), gColors(clsColors.menuType.InfoSierpinskiBlack), 0.8F)
        mcolFront(mintAREA_2) = clsColors.ColTransition(mcolFront(mintAREA_1), mcolBack, 0.5F)

        mdblSqr3o4 = Math.Sqrt(3 / 4)
        mdblSqr1o12 = Math.Sqrt(1 / 12)
        mdblSqr2o3 = Math.Sqrt(2 / 3)

        ' Face 1 uses the base edge (0,0,0)–(1,0,0), face 2 uses (1,0,0)–(1/2,√(3/4),0), and face
        ' 3 uses (1/2,√(3/4),0)–(0,0,0). All three share the apex as corner TOP.
        mdblP(mintAREA_1, mintCORNER_TOP, mintX) = 1 / 2 : mdblP(mintAREA_1, mintCORNER_LEFT, mintX) = 0 : mdblP(mintAREA_1, mintCORNER_RIGHT, mintX) = 1
        mdblP(mintAREA_1, mintCORNER_TOP, mintY) = mdblSqr1o12 : mdblP(mintAREA_1, mintCORNER_LEFT, mintY) = 0 : mdblP(mintAREA_1, mintCORNER_RIGHT, mintY) = 0
        mdblP(mintAREA_1, mintCORNER_TOP, mintZ) = mdblSqr2o3 : mdblP(mintAREA_1, mintCORNER_LEFT, mintZ) = 0 : mdblP(mintAREA_1, mintCORNER_RIGHT, mintZ) = 0
        mdblP(mintAREA_2, mintCORNER_TOP, mintX) = 1 / 2 : mdblP(mintAREA_2, mintCORNER_LEFT, mintX) = 1 : mdblP(mintAREA_2, mintCORNER_RIGHT, mintX) = 1 / 2
        mdblP(mintAREA_2, mintCORNER_TOP, mintY) = mdblSqr1o12 : mdblP(mintAREA_2, mintCORNER_LEFT, mintY) = 0 : mdblP(mintAREA_2, mintCORNER_RIGHT, mintY) = mdblSqr3o4
        mdblP(mintAREA_2, mintCORNER_TOP, mintZ) = mdblSqr2o3 : mdblP(mintAREA_2, mintCORNER_LEFT, mintZ) = 0 : mdblP(mintAREA_2, mintCORNER_RIGHT, mintZ) = 0
        mdblP(mintAREA_3, mintCORNER_TOP, mintX) = 1 / 2 : mdblP(mintAREA_3, mintCORNER_LEFT, mintX) = 1 / 2 : mdblP(mintAREA_3, mintCORNER_RIGHT, mintX) = 0
        mdblP(mintAREA_3, mintCORNER_TOP, mintY) = mdblSqr1o12 : mdblP(mintAREA_3, mintCORNER_LEFT, mintY) = mdblSqr3o4 : mdblP(mintAREA_3, mintCORNER_RIGHT, mintY) = 0
        mdblP(mintAREA_3, mintCORNER_TOP, mintZ) = mdblSqr2o3 : mdblP(mintAREA_3, mintCORNER_LEFT, mintZ) = 0 : mdblP(mintAREA_3, mintCORNER_RIGHT, mintZ) = 0

    End Sub

    ''' <summary>
    ''' Prepares a fresh drawing. It creates a transparent bitmap at the picture box size, takes the
    ''' ellipse from the oval, reads the current angle, and computes the shadow and the corner
    ''' screen positions. Each face's point is reset to the apex, and the state goes back to None.
    ''' </summary>
    Friend Sub SierpinskiRestart()

        ' The previous bitmap is disposed before it is replaced, since the size may have changed.
        If mBmpBitmap IsNot Nothing Then mBmpBitmap.Dispose()
        mBmpBitmap = New clsBitmap(picSierpinski.Width, picSierpinski.Height, clsBitmap.mcolDEFAULT_TRANSPARENT, True)

        mdblRx = lblShpOval.Width / 2 : mdblRy = lblShpOval.Height / 2
        mdblCX = lblShpOval.Left + mdblRx : mdblCY = lblShpOval.Top + mdblRy
        ' Corners sit on an ellipse at 90% of the oval's radii.
        mdblRx *= 0.9 : mdblRy *= 0.9
        mdblAng = hsbAngle.Value


        Dim dblTimeF As Double = Now.TimeOfDay.TotalDays
        ' Shadow and day side for fixed coordinates at the current date and time.
        With Me : .ShadowPos(13.367, 52.55, DblOfDtm(Now.Date), dblTimeF, .mdblShadowVect(mintX), .mdblShadowVect(mintY), mblnDay) : End With
        ' Shadow strength follows the time of day: sin(t·π)·0.4 is 0 at midnight and 0.4 at noon
        ' (t = 0.5). This value is the third argument to ColTransition.
        dblTimeF = Math.Sin(dblTimeF * 3.14159265358979) * 0.4
        mcolShadow = clsColors.ColTransition(gColors(clsColors.menuType.SystemControl), gColors(clsColors.menuType.InfoSierpinskiShadow), CSng(0 + dblTimeF))


        ' Apex on screen: at the ellipse centre horizontally, 15% of the frame height below the
        ' frame's top.
        mintZx(0) = CInt(mdblCX) : mintZy(0) = lblShpFrame.Top + CInt(lblShpFrame.Height * 0.15)

        Dim i As Short
        ' Base corners lie 120° apart, starting at mdblAng + 120°. With angle 0 they sit at 120°,
        ' 240° and 360° on the ellipse, with y growing downwards.
        For i = mintCORNER_TOP To mintCORNER_RIGHT
            mdblIAng = (mdblAng + (120 * i)) / 180 * mdblPI
            mintZx(i) = CInt(mdblCX + (Math.Cos(mdblIAng) * mdblRx))
            mintZy(i) = CInt(mdblCY + (Math.Sin(mdblIAng) * mdblRy))
        Next  ' i

        ' A face counts as in front when its first corner lies right of its second on screen. The
        ' shade mapping below depends on whether face 1 is in front.
        mblnAtFront(mintAREA_1) = mintZx(mintCORNER_TOP) > mintZx(mintCORNER_LEFT)
        mblnAtFront(mintAREA_2) = mintZx(mintCORNER_LEFT) > mintZx(mintCORNER_RIGHT)
        mblnAtFront(mintAREA_3) = mintZx(mintCORNER_RIGHT) > mintZx(mintCORNER_TOP)

        If mblnAtFront(mintAREA_1) Then
            mintColFrontInd(mintAREA_1) = mintAREA_2
            mintColFrontInd(mintAREA_2) = mintAREA_1
            mintColFrontInd(mintAREA_3) = mintAREA_1
        Else
            mintColFrontInd(mintAREA_1) = mintAREA_2
            mintColFrontInd(mintAREA_2) = mintAREA_2
            mintColFrontInd(mintAREA_3) = mintAREA_1
        End If


        ' Corner TOP's screen position is the origin. The X axis runs to corner LEFT, the Y axis
        ' from the midpoint of TOP and LEFT to RIGHT, and the Z axis from the ellipse centre to
        ' the apex, divided by √(2/3) so the apex height maps onto that offset.
        mdblNullX = mintZx(mintCORNER_TOP) : mdblNullY = mintZy(mintCORNER_TOP)
        mdblPtoScrX(mintX) = mintZx(mintCORNER_LEFT) - mintZx(mintCORNER_TOP)
        mdblPtoScrX(mintY) = mintZx(mintCORNER_RIGHT) - ((mintZx(mintCORNER_TOP) + mintZx(mintCORNER_LEFT)) / 2)
        mdblPtoScrX(mintZ) = (mintZx(0) - mdblCX) / mdblSqr2o3
        mdblPtoScrY(mintX) = mintZy(mintCORNER_LEFT) - mintZy(mintCORNER_TOP)
        mdblPtoScrY(mintY) = mintZy(mintCORNER_RIGHT) - ((mintZy(mintCORNER_TOP) + mintZy(mintCORNER_LEFT)) / 2)
        mdblPtoScrY(mintZ) = (mintZy(0) - mdblCY) / mdblSqr2o3


        Dim intArea As Integer
        Dim ii As Integer
        ' Every face restarts its chaos game from the apex.
        For intArea = mintAREA_1 To mintAREA_3
            For ii = mintX To mintZ
                mdblQ(intArea, ii) = mdblP(intArea, mintCORNER_TOP, ii)
            Next  ' ii
        Next  ' intArea
        meintCancelTask = menuCancelTask.None
    End Sub


    ' Timer resetten
    Friend Sub SierpinskiTimerSet()
        ' Each tick stops the timer first and re-arms it at the end, so the interval counts from
        ' the end of one tick's work.
        tmrSierpinski.Interval = mintTIMER_INTERVAL_ms
        tmrSierpinski.Enabled = True
    End Sub
    Friend Sub SierpinskiTimerStop()
        tmrSierpinski.Enabled = False
    End Sub

    ' Die Übergänge berechnen, die Pixel malen.
    Private Sub tmrSierpinski_Tick(ByVal vsndSender As Object, ByVal veveEventArgs As EventArgs) Handles tmrSierpinski.Tick
        ' After Restart the tick only rebuilds and re-arms. Otherwise it draws, repaints, and then
        ' either re-arms while the state is None or hides and closes the form.
        If Not mblnInitializeDone Then Exit Sub

        SierpinskiTimerStop()
        If meintCancelTask = menuCancelTask.Restart Then
            SierpinskiRestart()
            SierpinskiTimerSet()
        Else

            ' 100 / 15 ≈ 6.7 ms of drawing per 100 ms tick.
            SierpinskiDraw(tmrSierpinski.Interval / 15)

            picSierpinski.Invalidate()

            If meintCancelTask = menuCancelTask.None Then
                SierpinskiTimerSet()
            Else
                FormHide(Me, genuForm.PrgInfo)
                FormClose(Me)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Chaos game: each round picks one random corner index and moves every face's point halfway
    ''' toward that face's corner, then maps it to the screen. Rounds repeat until more than
    ''' vdblMilliSec ms have passed, so each call runs at least one round.
    ''' </summary>
    Private Sub SierpinskiDraw(ByVal vdblMilliSec As Double)
        If Not Visible Then Exit Sub
        Dim colPixel As Color

        Dim vdatDate As Date = Now
        Dim vshoArea, vshoCorner, vshoColumn As Integer, vdblPtOldX As Double, vdblPtOldY As Double, vdblNuPtQ As Double, vdblNuPtX As Double, vdblNuPtY As Double
        Do ' drawing points for a time...
            vshoCorner = CShort(RndInt(mintCORNER_TOP, mintCORNER_RIGHT))
            For vshoArea = mintAREA_1 To mintAREA_3
                vdblPtOldX = mdblNullX : vdblPtOldY = mdblNullY
                For vshoColumn = mintX To mintZ   ' calculate new position of the point in relation to the three edges of triangle
                    mdblQ(vshoArea, vshoColumn) = (mdblQ(vshoArea, vshoColumn) + mdblP(vshoArea, vshoCorner, vshoColumn)) / 2
                    vdblPtOldX += mdblPtoScrX(vshoColumn) * mdblQ(vshoArea, vshoColumn)
                    vdblPtOldY += mdblPtoScrY(vshoColumn) * mdblQ(vshoArea, vshoColumn)
                Next  ' vshoColumn
                ' Front faces always overwrite. Back faces only fill pixels that do not already
                ' hold a front colour, so the nearer faces stay on top whatever order the points
                ' arrive in.
                If CInt(vdblPtOldX) < mBmpBitmap.Width And CInt(vdblPtOldY) < mBmpBitmap.Height Then
                    If mblnAtFront(vshoArea) Then
                        mBmpBitmap.SetPixel(CInt(vdblPtOldX), CInt(vdblPtOldY), mcolFront(mintColFrontInd(vshoArea)))
                    Else
                        colPixel = mBmpBitmap.GetPixel(CInt(vdblPtOldX), CInt(vdblPtOldY))
                        If Not (colPixel.Equals(mcolFront(mintAREA_1)) Or colPixel.Equals(mcolFront(mintAREA_2))) Then
                            mBmpBitmap.SetPixel(CInt(vdblPtOldX), CInt(vdblPtOldY), mcolBack)
                        End If
                    End If
                End If
                ' The shadow point moves along the shadow vector by its height, x + z·sx and y +
                ' z·sy, which puts it on the base plane before mapping.
                If mblnDay Then
                    ' Shadow
                    vdblNuPtX = mdblNullX : vdblNuPtY = mdblNullY
                    For vshoColumn = mintX To mintY
                        vdblNuPtQ = mdblQ(vshoArea, vshoColumn) + mdblQ(vshoArea, mintZ) * mdblShadowVect(vshoColumn)
                        vdblNuPtX += mdblPtoScrX(vshoColumn) * vdblNuPtQ : vdblNuPtY += mdblPtoScrY(vshoColumn) * vdblNuPtQ
                    Next  ' vshoColumn
                    ' Shadow pixels never cover the figure's front or back colours, and pixels
                    ' already shaded are skipped. Continue For moves on to the next face.
                    If (CInt(vdblNuPtX) >= 0) AndAlso (CInt(vdblNuPtX) < mBmpBitmap.Width) AndAlso (CInt(vdblNuPtY) >= 0) AndAlso (CInt(vdblNuPtY) < mBmpBitmap.Height) Then
                        colPixel = mBmpBitmap.GetPixel(CInt(vdblNuPtX), CInt(vdblNuPtY))
                        If colPixel.Equals(mcolFront(mintAREA_1)) Or colPixel.Equals(mcolFront(mintAREA_2)) Then Continue For
                        If colPixel.Equals(mcolBack) Or colPixel.Equals(mcolShadow) Then Continue For
                        mBmpBitmap.SetPixel(CInt(vdblNuPtX), CInt(vdblNuPtY), mcolShadow)
                    End If
                End If
            Next  ' vshoArea
        Loop Until Now.Subtract(vdatDate).TotalMilliseconds > vdblMilliSec

    End Sub

    ''' <summary>
    ''' Copies the whole bitmap on every repaint; the tick calls Invalidate after each drawing
    ''' burst.
    ''' </summary>
    Private Sub picSierpinski_Paint(ByVal vsndSender As Object, ByVal vevePaint As System.Windows.Forms.PaintEventArgs) Handles picSierpinski.Paint
        If mBmpBitmap IsNot Nothing Then vevePaint.Graphics.DrawImage(mBmpBitmap.ToBitmap(), New Point(0, 0))
    End Sub
#End Region   'Sierpinski
    '================================================================================

    Private Sub Form_HelpButtonClicked(ByVal vsndSender As Object, ByVal vceaCancelEventArgs As CancelEventArgs) Handles MyBase.HelpButtonClicked
        ' Cancelling the event keeps Windows Forms from entering its own help mode, so only the
        ' hint is shown.
        gHelp.ShowHint(False, gWinOpt)
        vceaCancelEventArgs.Cancel = True
    End Sub

    ''' <summary>
    ''' Shows the angle as text. The new angle takes effect only at the next restart, which reads
    ''' hsbAngle.Value.
    ''' </summary>
    Private Sub hsbAngle_ValueChanged(ByVal vsndSender As Object, ByVal veveEventArgs As EventArgs) Handles hsbAngle.ValueChanged
        If Not mblnInitializeDone Then Exit Sub
        lblAng.Text = CultStr(hsbAngle.Value)
    End Sub

End Class

#End Region   'Interface
