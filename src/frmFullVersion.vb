''' <summary>
''' Builds and shows a purchase prompt whose texts, link targets and layout depend on the current
''' access type and, for trial access, on the trial product and the remaining licence days. The
''' constructor sets up texts, colours and two image buttons once. CallShow must run before every
''' display: it resets positions and visibility, fills the labels for the matching case, places
''' pnlLinks or pnlContact below the first paragraph, and hands the form to
''' gfrmFrame.ShowWithCmdGen. The click handlers read gAccess.Type again at click time to pick a
''' URL, so their cases must follow the cases CallShow shows links for. A close by the user is
''' turned into the OK path, which calls FormHide instead of letting the form close.
''' </summary>
Friend Class frmFullVersion
  Inherits System.Windows.Forms.Form

  ''' <summary>
  ''' Passed with every call into the shared helpers for texts, colours, scaling, activation and
  ''' hiding, so each of them is told which form it is working on.
  ''' </summary>
  Private Const meintForm As genuForm = genuForm.FullVersion

  ''' <summary>
  ''' False while InitializeComponent runs, then set from EarlyInitializeDone, and True at the end
  ''' of the constructor; the shadowed Size and ClientSize setters pass its current value to the
  ''' scaling helpers, so size assignments made during construction reach them with an earlier
  ''' value.
  ''' </summary>
  Private mblnInitializeDone As Boolean
  ''' <summary>
  ''' Wrapper for cmdUserLevel_3; the button is shown only in the full-access layout, beside the
  ''' upgrade link, and a click on it opens the same target as lblFullVersion.
  ''' </summary>
  Private mImageButtonL3 As clsImageButton
  ''' <summary>
  ''' Wrapper for cmdDict, whose image depends on the publisher; the button is shown only in the
  ''' full-access layout, beside lblWellerel.
  ''' </summary>
  Private mImageButtonDict As clsImageButton

  Public Sub New()

    ' This call is required by the Windows Form Designer.
    InitializeComponent()

    ' Add any initialization after the InitializeComponent() call.
    clsMonoProblem.InitializeComponent2(Me)

    ' Must come after InitializeComponent: the size assignments made there go through the shadowed
    ' properties below while the flag is still False.
    mblnInitializeDone = EarlyInitializeDone()

    ' Texts and then colours are applied once in FirstTime mode; CallShow later overwrites the
    ' label texts for the current case.
    Ty(Me, ToolTip1, meintForm, Ty(""), clsUserInterface.menuResolveMode.FirstTime)
    gColors.NewColors(Me, meintForm, clsColors.menuResolveMode.FirstTime)

    ' Both buttons take their images from the frame's shared image list gfrmFrame.imlGen and use
    ' this form's ToolTip1.
    mImageButtonL3 = New clsImageButton(gfrmFrame.imlGen, cmdUserLevel_3, Nothing, ToolTip1, Tx("UserLevel~1.bmp", DataStr(3)), False)
    ' Only the dictionary image depends on the publisher. An unknown publisher is reported through
    ' UnexpectedCase and then gets the same image as VR, so every branch creates the wrapper.
    Select Case gAccess.Publisher
      Case genuPublisher.LKG
        mImageButtonDict = New clsImageButton(gfrmFrame.imlGen, cmdDict, Nothing, ToolTip1, "Dictionary_LKG.bmp", False)
      Case genuPublisher.VR, genuPublisher.BrVR
        mImageButtonDict = New clsImageButton(gfrmFrame.imlGen, cmdDict, Nothing, ToolTip1, "Dictionary.bmp", False)
      Case Else
        UnexpectedCase("")
        mImageButtonDict = New clsImageButton(gfrmFrame.imlGen, cmdDict, Nothing, ToolTip1, "Dictionary.bmp", False)
    End Select

    ' The buttons stay enabled but hidden; CallShow makes them visible only in the full-access
    ' layout.
    cmdUserLevel_3.Enabled = True
    cmdDict.Enabled = True

    mblnInitializeDone = True
  End Sub

  ''' <summary>
  ''' Must be called before each display, not just once. It first hides both image buttons and
  ''' returns the two link labels to Pix(48), so a layout from an earlier call does not carry over.
  ''' For example, the full-access layout moves lblFullVersion to the right of cmdUserLevel_3.
  ''' </summary>
  Friend Sub CallShow()
    Dim strText As String

    Icon = gfrmFrame.Icon
    SetFrmTitle(Me, meintForm, gInstallInfo.ProgramTitle(False, True, gAccess))

    ' All four clickable labels start in the URL colour; the MouseEnter and MouseLeave handlers
    ' swap it for the hover colour and back.
    lblFullVersion.ForeColor = gColors(clsColors.menuType.URL)
    lblWellerel.ForeColor = gColors(clsColors.menuType.URL)
    lblContactEmail.ForeColor = gColors(clsColors.menuType.URL)
    lblContactURL.ForeColor = gColors(clsColors.menuType.URL)

    cmdUserLevel_3.Visible = False
    cmdDict.Visible = False
    lblFullVersion.Left = Pix(48)
    lblWellerel.Left = Pix(48)

    ' Each case fills lblAddress, lblPar1 and the link texts, then places a panel below lblPar1.
    ' The height given to lblPar1 before its Bottom is read therefore decides where the panel
    ' starts.
    Select Case gAccess.Type()
      Case clsAccess.menuType.SoldezoTest10Days, clsAccess.menuType.SoldezoTest30Days
        Dim fltRestDays As Double

        lblAddress.Text = Ty("Lieber Soldezo-Interessent,§01917§")

        ' A Double, so the end date shown can fall mid-day: with 5.5 days left, Now.AddDays(5.5)
        ' is passed on. Any value below 0 selects the expired text, while exactly 0 still counts
        ' as running and gives today as the end date.
        fltRestDays = gInstallInfo.RemainingDaysOfUsage

        Select Case True
          Case fltRestDays < 0
            strText = Tx(Ty("leider ist Ihre ~1-Tage-Lizenz für die kostenlose Nutzung des Wellerel Vokabeltrainers Englisch abgelaufen.§01922§"), CultStr(gAccess.DaysValid)) & " " & _
                Ty("Sicher sind Ihre Fremdsprachenkenntnisse schon erheblich gewachsen!§01923§")
            ' The price in the offer sentence comes from the fixed value 17.9 passed to CultStr,
            ' not from the licence data.
            lblPar1.Text = strText & vbNewLine & vbNewLine & _
                Tx(Ty("Jetzt können Sie die zeitlich unbegrenzt gültige Vollversion dieses Titels für nur ~1 € per Download kaufen und sofort nutzen.§01924§"), CultStr(17.9!, 2, False))
            lblFullVersion.Text = Ty("Hier geht’s zur Vollversion§01925§")
          Case Else
            strText = Tx(Ty("Ihre ~1-Tage-Lizenz des Wellerel Vokabeltrainers Englisch läuft am ~2 aus.§01926§"), CultStr(gAccess.DaysValid), CultStr(Now.AddDays(fltRestDays), False)) & _
                " " & _
                Ty("Sicher sind Ihre Fremdsprachenkenntnisse schon nach den ersten Trainingseinheiten erheblich gewachsen!§01927§")
            lblPar1.Text = strText & vbNewLine & vbNewLine & _
                Tx(Ty("Nutzen Sie unser Angebot und kaufen Sie die zeitlich unbegrenzt gültige Vollversion dieses Titels mit zusätzlichen Funktionalitäten für nur ~1 € per Download.§01928§"), CultStr(17.9!, 2, False)) & _
                " " & Ty("Nach dem Download können Sie die Vollversion sofort nutzen.§01929§")
            lblFullVersion.Text = Ty("Hier geht’s zur Vollversion und zum Download§01930§")
        End Select
        ' The height is a fixed value per case, not measured from the text. It must be set before
        ' the next line reads lblPar1.Bottom to place the panel.
        lblPar1.Height = Pix(128)

        pnlLinks.Top = lblPar1.Bottom

        ' lblPar2 is placed Pix(24) below the full-version link, so it follows the link wherever
        ' the panel ends up.
        lblPar2.Top = lblFullVersion.Bottom + Pix(24)
        lblPar2.Text = Ty("Übrigens: Weitere Wellerel-Produkte für Englisch, Französisch, Spanisch, Italienisch und Business Englisch finden Sie hier:§01931§")
        lblWellerel.Text = Ty("Wellerel-Produkte bei Soldezo§01919§")
        lblPar3.Text = Ty("Alles per Download bei Soldezo!§01932§")

        pnlLinks.Visible = True

      ' For these trial types the layout is chosen by gAccess.TestProduct rather than by the
      ' access type. Three separate selects on the same product choose the salutation, then the
      ' product phrase, then the layout.
      Case clsAccess.menuType.COMTest30Days, clsAccess.menuType.DALMEBEXTest30Days, clsAccess.menuType.BriteTroTest30Days, clsAccess.menuType.SoldezoTest15Days, clsAccess.menuType.WelretraTest30Days, clsAccess.menuType.LogischTest10Days, clsAccess.menuType.LogischUSATest10Days
        Dim strProduct As String = ""
        Dim fltRestDays As Double

        ' An unknown product is reported but leaves lblAddress with the text it already had from
        ' the designer or an earlier call.
        Select Case gAccess.TestProduct
          Case clsLimits.menuProduct.Soldezo_En_OLD
            lblAddress.Text = Ty("Lieber Soldezo-Interessent,§07094§")
          Case clsLimits.menuProduct.COM_En, clsLimits.menuProduct.COM_Fr, clsLimits.menuProduct.COM_It, clsLimits.menuProduct.COM_Sp, clsLimits.menuProduct.COM_Bu
            lblAddress.Text = Ty("Liebe com!-Leserin, lieber com!-Leser,§07095§")
          Case clsLimits.menuProduct.DALMEBEX_Bu
            lblAddress.Text = Ty("Liebe Leserin, lieber Leser des Ixvidors,§07096§")
          Case clsLimits.menuProduct.BriteTro_En, clsLimits.menuProduct.BriteTro_Fr, clsLimits.menuProduct.BriteTro_It, clsLimits.menuProduct.BriteTro_Sp, clsLimits.menuProduct.BriteTro_Bu
            lblAddress.Text = Ty("Lieber PC-WELT-Leser,§07452§")
          Case clsLimits.menuProduct.Soldezo_En, clsLimits.menuProduct.Soldezo_Fr, clsLimits.menuProduct.Soldezo_It, clsLimits.menuProduct.Soldezo_Sp
            lblAddress.Text = Ty("Lieber Soldezo-Kunde,§07960§")
          Case clsLimits.menuProduct.Welretra_Bu, clsLimits.menuProduct.Welretra_En, clsLimits.menuProduct.Logisch_A1, clsLimits.menuProduct.Logisch_USA_A1
            lblAddress.Text = Ty("Lieber Kunde,§08532§")
          Case Else
            UnexpectedCase("")
        End Select

        ' strProduct starts empty, but every branch assigns it, the unknown-product branch
        ' included, so the licence sentences below never receive an empty product phrase.
        Select Case gAccess.TestProduct
          Case clsLimits.menuProduct.Soldezo_En_OLD
            strProduct = Ty("des Wellerel Vokabeltrainers§07097§")
          Case clsLimits.menuProduct.COM_En, clsLimits.menuProduct.BriteTro_En, clsLimits.menuProduct.Soldezo_En, clsLimits.menuProduct.Welretra_En
            strProduct = Ty("des Wellerel Vokabeltrainers Englisch§07098§")
          Case clsLimits.menuProduct.COM_Fr, clsLimits.menuProduct.BriteTro_Fr, clsLimits.menuProduct.Soldezo_Fr
            strProduct = Ty("des Wellerel Vokabeltrainers Französisch§07099§")
          Case clsLimits.menuProduct.COM_It, clsLimits.menuProduct.BriteTro_It, clsLimits.menuProduct.Soldezo_It
            strProduct = Ty("des Wellerel Vokabeltrainers Italienisch§07100§")
          Case clsLimits.menuProduct.COM_Sp, clsLimits.menuProduct.BriteTro_Sp, clsLimits.menuProduct.Soldezo_Sp
            strProduct = Ty("des Wellerel Vokabeltrainers Spanisch§07101§")
          Case clsLimits.menuProduct.COM_Bu, clsLimits.menuProduct.DALMEBEX_Bu, clsLimits.menuProduct.BriteTro_Bu, clsLimits.menuProduct.Welretra_Bu
            strProduct = Ty("des Wellerel Wortschatztrainers Business English§07102§")
          Case clsLimits.menuProduct.Logisch_A1
            strProduct = Ty("des Logisch-Vokabeltrainers§09257§")
          Case clsLimits.menuProduct.Logisch_USA_A1
            strProduct = Ty("des Portfolio Deutsch-Vokabeltrainers§09272§")
          Case Else
            strProduct = Ty("des Wellerel Vokabeltrainers§07103§")
            UnexpectedCase("")
        End Select

        ' Read once here and shared by every layout branch below.
        fltRestDays = gInstallInfo.RemainingDaysOfUsage

        ' Products not listed (COM, DALMEBEX, the old Soldezo product) fall through to the
        ' generic Case Else layout at the end.
        Select Case gAccess.TestProduct
          ' The expired and running texts differ in length, so lblPar1 gets Pix(104) or Pix(120)
          ' before pnlLinks is placed Pix(16) below its Bottom.
          Case clsLimits.menuProduct.BriteTro_En, clsLimits.menuProduct.BriteTro_Fr, clsLimits.menuProduct.BriteTro_It, clsLimits.menuProduct.BriteTro_Sp, clsLimits.menuProduct.BriteTro_Bu
            Select Case True
              Case fltRestDays < 0
                strText = Tx(Ty("leider ist Ihre ~1-Tage-Lizenz für die kostenlose Nutzung ~2 abgelaufen.§07453§"), CultStr(gAccess.DaysValid), strProduct) & _
                    " " & _
                    Ty("Sicher sind Ihre Fremdsprachenkenntnisse schon erheblich gewachsen!§07454§") & _
                    vbNewLine & vbNewLine & _
                    Ty("Jetzt können Sie die zeitlich unbegrenzt gültige Vollversion dieses Titels bestellen und downloaden.§07455§")
                lblPar1.Text = strText
                lblPar1.Height = Pix(104)
                lblFullVersion.Text = Ty("Hier geht's zur Vollversion§07456§")
              Case Else
                strText = Tx(Ty("Ihre ~1-Tage-Lizenz ~2 läuft am ~3 aus.§07457§"), CultStr(gAccess.DaysValid), strProduct, CultStr(Now.AddDays(fltRestDays), False)) & _
                    " " & _
                    Ty("Sicher sind Ihre Fremdsprachenkenntnisse schon nach den ersten Trainingseinheiten erheblich gewachsen!§07458§") & _
                    vbNewLine & vbNewLine & _
                    Ty("Nutzen Sie unser Angebot und kaufen Sie die zeitlich unbegrenzt gültige Vollversion dieses Titels - per Bestellung und Download.§07459§") & _
                    " " & Ty("Nach dem Download können Sie die Vollversion sofort nutzen.§07460§")
                lblPar1.Text = strText
                lblPar1.Height = Pix(120)
                lblFullVersion.Text = Ty("Hier geht's zur Vollversion und zum Download§07461§")
            End Select

            pnlLinks.Top = lblPar1.Bottom + Pix(16)

            lblPar2.Top = lblFullVersion.Bottom + Pix(24)
            lblWellerel.Text = Ty("Weitere Wellerel-Produkte§07462§")
            ' lblWellerel is moved under lblPar2. lblPar3 is emptied, so the visibility check at
            ' the end of CallShow hides it.
            lblWellerel.Top = lblPar2.Bottom + Pix(8)
            lblPar3.Text = ""

            pnlLinks.Visible = True

          ' Unlike the branch above, only the first sentence and the height depend on expiry; the
          ' offer sentences are appended after the inner Select for both outcomes.
          Case clsLimits.menuProduct.Soldezo_En, clsLimits.menuProduct.Soldezo_Fr, clsLimits.menuProduct.Soldezo_It, clsLimits.menuProduct.Soldezo_Sp, clsLimits.menuProduct.Welretra_Bu, clsLimits.menuProduct.Welretra_En
            Select Case True
              Case fltRestDays < 0
                strText = Tx(Ty("leider ist Ihre ~1-Tage-Lizenz für die kostenlose Nutzung ~2 abgelaufen.§07961§"), CultStr(gAccess.DaysValid), strProduct) & _
                    " " & _
                    Ty("Sicher sind Ihre Fremdsprachenkenntnisse schon erheblich gewachsen!§07962§")
                lblPar1.Height = Pix(104)
              Case Else
                strText = Tx(Ty("Ihre ~1-Tage-Lizenz ~2 läuft am ~3 aus.§07963§"), CultStr(gAccess.DaysValid), strProduct, CultStr(Now.AddDays(fltRestDays), False)) & _
                    " " & _
                    Ty("Sicher sind Ihre Fremdsprachenkenntnisse schon nach den ersten Trainingseinheiten erheblich gewachsen!§07964§")
                lblPar1.Height = Pix(128)
            End Select
            lblPar1.Text = strText & _
                vbNewLine & vbNewLine & _
                Ty("Nutzen Sie unser Angebot und kaufen Sie die zeitlich unbegrenzt gültige Vollversion und laden Sie sie gleich herunter.§07965§") & _
                " " & Ty("Nach dem Download können Sie die Vollversion sofort nutzen.§07966§")
            lblFullVersion.Text = Ty("Hier geht's zur Vollversion und zum Download§07967§")

            pnlLinks.Top = lblPar1.Bottom + Pix(16)
            lblPar2.Text = Ty("Übrigens: Weitere Wellerel-Produkte für Englisch, Französisch, Spanisch, Italienisch und Business Englisch finden Sie hier:§07968§")
            lblPar2.Top = lblFullVersion.Bottom + Pix(24)
            lblWellerel.Text = Ty("Weitere Wellerel-Produkte§07969§")
            lblWellerel.Top = lblPar2.Bottom + Pix(8)
            lblPar3.Text = ""

            pnlLinks.Visible = True

          ' Only the link to the sales partners remains; clearing lblPar2, lblWellerel and lblPar3
          ' hides the lower part of the links panel.
          Case clsLimits.menuProduct.Logisch_A1
            ' No closing remark follows the licence sentence here. The offer to buy from sales
            ' partners is joined on with a single space, not a paragraph break, which fits the
            ' smaller height of Pix(80).
            If fltRestDays < 0 Then
              strText = Tx(Ty("leider ist Ihre ~1-Tage-Lizenz für die kostenlose Nutzung ~2 abgelaufen.§09258§"), CultStr(gAccess.DaysValid), strProduct)
            Else
              strText = Tx(Ty("Ihre ~1-Tage-Lizenz ~2 läuft am ~3 aus.§09259§"), CultStr(gAccess.DaysValid), strProduct, CultStr(Now.AddDays(fltRestDays), False))
            End If
            strText = strText & _
              Space(1) & Ty("Wenn Sie das Produkt überzeugt hat, nutzen Sie unser Angebot und kaufen Sie die zeitlich unbegrenzt gültige Vollversion bei unseren Vertriebspartnern in Ihrem Land.§09260§")

            lblPar1.Height = Pix(80)
            lblPar1.Text = strText
            lblFullVersion.Text = Ty("Hier finden Sie unsere Vertriebspartner in Ihrem Land§09261§")
            pnlLinks.Top = lblPar1.Bottom + Pix(16)
            lblPar2.Text = ""
            lblWellerel.Text = ""
            lblPar3.Text = ""

            pnlLinks.Visible = True

          ' This product fills pnlContact instead of pnlLinks. pnlLinks is not made visible here
          ' and no link label is moved. lblContactEmail and lblContactURL open their targets only
          ' for LogischUSATest10Days.
          Case clsLimits.menuProduct.Logisch_USA_A1
            If fltRestDays < 0 Then
              strText = Tx(Ty("leider ist Ihre ~1-Tage-Lizenz für die kostenlose Nutzung ~2 abgelaufen.§09552§"), CultStr(gAccess.DaysValid), strProduct)
            Else
              ' Only the running case adds the sentence inviting the user to test during the
              ' period; the expired text goes straight to the purchase sentence after a paragraph
              ' break.
              strText = Tx(Ty("Ihre ~1-Tage-Lizenz ~2 läuft am ~3 aus.§09553§"), CultStr(gAccess.DaysValid), strProduct, CultStr(Now.AddDays(fltRestDays), False)) & _
                Space(1) & Ty("Testen Sie den V+trainer während dieser Zeit.§09554§")
            End If
            strText = strText & vbNewLine & vbNewLine & Ty("Wenn Sie das Produkt überzeugt hat und Sie die zeitlich unbegrenzt gültige Vollversion kaufen wollen, kontaktieren Sie:§09555§")

            lblPar1.Height = Pix(120)
            lblPar1.Text = strText

            lblContactName.Text = Ty("Wellerel Educational Service for Languages§09556§")
            lblContactTel.Text = clsURL.OrderTel
            lblContactFax.Text = clsURL.OrderFax
            ' The label shows OrderEMail(False), while lblContactEmail_Click opens
            ' OrderEMail(True).
            lblContactEmail.Text = clsURL.OrderEMail(False)
            lblContactURL.Text = Ty("Besuchen Sie Portfolio Deutsch im Internet.§09557§")

            pnlContact.Visible = True

          ' lblPar1 gets Pix(104) when the licence has expired and Pix(144) while it runs. The
          ' panel then starts Pix(24) below it and lblPar2 Pix(32) below the link, wider gaps than
          ' in the other trial layouts.
          Case Else
            Select Case True
              Case fltRestDays < 0
                strText = Tx(Ty("leider ist Ihre ~1-Tage-Lizenz für die kostenlose Nutzung ~2 abgelaufen.§07104§"), CultStr(gAccess.DaysValid), strProduct) & _
                    " " & _
                    Ty("Sicher sind Ihre Fremdsprachenkenntnisse schon erheblich gewachsen!§07105§") & _
                    vbNewLine & vbNewLine & _
                    Ty("Jetzt können Sie die zeitlich unbegrenzt gültige Vollversion dieses Titels direkt zu einem besonders günstigen Preis herunterladen.§07106§")
                lblPar1.Text = strText
                lblPar1.Height = Pix(104)
              Case Else
                strText = Tx(Ty("Ihre ~1-Tage-Lizenz für die kostenlose Nutzung ~2 läuft am ~3 aus.§07107§"), CultStr(gAccess.DaysValid), strProduct, CultStr(Now.AddDays(fltRestDays), False)) & _
                    " " & _
                    Ty("Sicher sind Ihre Fremdsprachenkenntnisse schon nach den ersten Trainingseinheiten erheblich gewachsen!§07108§") & _
                    vbNewLine & vbNewLine & _
                    Ty("Nutzen Sie unser Angebot und kaufen Sie die zeitlich unbegrenzt gültige Vollversion dieses Titels zu einem besonders günstigen Preis direkt per Download.§07109§") & _
                    " " & Ty("Nach dem Download können Sie die Vollversion sofort nutzen.§07110§")
                lblPar1.Text = strText
                lblPar1.Height = Pix(144)
            End Select

            ' In this layout lblPar2 is only a sign-off, so lblWellerel and lblPar3 are emptied and
            ' hidden.
            pnlLinks.Top = lblPar1.Bottom + Pix(24)

            lblFullVersion.Text = Ty("Download Vollversion§07111§")
            lblPar2.Top = lblFullVersion.Bottom + Pix(32)
            lblPar2.Text = Ty("Viel Erfolg beim Lernen!§07112§") & vbNewLine & Ty("Ihr Wellerel Verlag§07113§")
            lblWellerel.Text = ""
            lblPar3.Text = ""

            pnlLinks.Visible = True
        End Select
      ' Full access shows an upgrade offer whose text depends on the highest available user level.
      ' Both image buttons are placed beside their links.
      Case clsAccess.menuType.Full
        Dim strFullVersion As String

        lblAddress.Text = Ty("V+trainer Professional-Version kaufen§08147§")

        ' HighestAvailableUserLevel is called with 3. Levels L0, L1 and L2 each get their own
        ' description; any other result is reported and leaves lblPar1 empty.
        Select Case gAccess.HighestAvailableUserLevel(3)
          Case clsShow.menuLevel.L0
            strFullVersion = Ty("Die V+trainer-Version, die Sie gegenwärtig verwenden, beschränkt sich auf den 'Basis-Modus' mit den allerwichtigsten Trainingsfunktionen und Menüs.§08366§") & _
                " " & _
                Ty("In der Professional-Version stehen Ihnen zahlreiche weitere Trainingstypen, Druckfunktionen, Eingabemöglichkeiten und Einstellungen zur Verfügung.§08367§") & _
                vbNewLine & vbNewLine & Ty("Laden Sie das kostengünstige Upgrade, um Ihre V+trainer-Version sofort in eine Professional-Version umzuwandeln!§08368§")
          Case clsShow.menuLevel.L1
            strFullVersion = Ty("Die V+trainer-Version, die Sie gegenwärtig verwenden, beschränkt sich auf den 'Einsteigermodus' mit den wichtigsten Trainingsfunktionen und Menüs.§08148§") & _
                " " & _
                Ty("In der Professional-Version stehen Ihnen zahlreiche weitere Trainingstypen, Druckfunktionen, Eingabemöglichkeiten und Einstellungen zur Verfügung.§08149§") & _
                vbNewLine & vbNewLine & Ty("Laden Sie das kostengünstige Upgrade, um Ihre V+trainer-Version sofort in eine Professional-Version umzuwandeln!§08150§")
          Case clsShow.menuLevel.L2
            strFullVersion = Ty("Die V+trainer-Version, die Sie gegenwärtig verwenden, beschränkt sich auf den 'Normalmodus'.§08151§") & _
                " " & _
                Ty("In der Professional-Version stehen Ihnen sämtliche Experten-Funktionen zum Erstellen eigener V+dateien und Media-Sammlungen sowie zahlreiche zusätzliche Konfigurationsmöglichkeiten zur Verfügung.§08152§") & _
                vbNewLine & vbNewLine & Ty("Laden Sie das kostengünstige Upgrade, um Ihre V+trainer-Version sofort in eine Professional-Version umzuwandeln!§08153§")
          Case Else
            strFullVersion = ""
            UnexpectedCase("")
        End Select
        lblPar1.Text = strFullVersion
        lblFullVersion.Text = Ty("V+trainer Professional-Upgrade kaufen§08154§")

        lblPar1.Height = Pix(136)
        pnlLinks.Top = lblPar1.Bottom + Pix(4)
        ' Moves the link so it starts at the icon's right edge; this is why CallShow resets Left
        ' to Pix(48) at the start of every call.
        lblFullVersion.Left = cmdUserLevel_3.Right
        ' Centres the icon vertically on the link using integer division. With a label height of
        ' 24 and a button height of 16, the offset is (24 - 16) \ 2 = 4. A button taller than the
        ' label gets a negative offset and reaches above the label's top.
        cmdUserLevel_3.Top = lblFullVersion.Top + (lblFullVersion.Height - cmdUserLevel_3.Height) \ 2
        cmdUserLevel_3.Visible = True

        lblPar2.Text = Ty("Hochwertige Lernwortschätze mit Vertonungen, Beispielsätzen und Spracherkennung finden Sie im Wellerel Download-Shop:§08155§")
        lblWellerel.Text = Ty("Lernwortschätze kaufen und downloaden§08156§")
        lblPar3.Text = ""

        ' lblPar2 must be placed first, because lblWellerel's position below is taken from
        ' lblPar2.Bottom.
        lblPar2.Top = lblFullVersion.Bottom + Pix(28)
        ' lblWellerel must be placed before cmdDict, because the next line centres the icon on the
        ' label's new position.
        SetBoundsLocation(lblWellerel, cmdDict.Right + Pix(12), lblPar2.Bottom + Pix(8))
        ' Same centring rule as for cmdUserLevel_3, now applied to lblWellerel.
        cmdDict.Top = lblWellerel.Top + (lblWellerel.Height - cmdDict.Height) \ 2
        cmdDict.Visible = True

        pnlLinks.Visible = True

      ' These access types, and any unknown one, get no layout. They are reported, and the form is
      ' still shown with whatever texts the labels already hold.
      Case clsAccess.menuType.Demo, clsAccess.menuType.Upgrade, clsAccess.menuType.CoBiPR, clsAccess.menuType.Sylavo, clsAccess.menuType.VerbTables, clsAccess.menuType.InMind, clsAccess.menuType.Logisch, clsAccess.menuType.InMindDemo, clsAccess.menuType.InMindProDemo, clsAccess.menuType.SchoolGrammars, clsAccess.menuType.Logisch_USA
        UnexpectedCase("")
      Case Else
        UnexpectedCase("")
    End Select
    ' These two labels are visible only when they have text, so every branch that empties one also
    ' hides it. A branch that leaves a label untouched keeps its earlier text, and the label shows
    ' if that text is not empty.
    lblWellerel.Visible = Not String.IsNullOrEmpty(lblWellerel.Text)
    lblPar3.Visible = Not String.IsNullOrEmpty(lblPar3.Text)

    OptionsSet()

    ' Shown through the frame only after all texts and positions above are final.
    gfrmFrame.ShowWithCmdGen(Me, genuForm.FullVersion)
  End Sub

  ''' <summary>
  ''' Shadows, not Overrides: only assignments made through a frmFullVersion reference, such as
  ''' those through Me, reach this setter. Code holding the form as a plain Form sets the base Size
  ''' directly and skips the scaling helper.
  ''' </summary>
  Public Shadows Property Size() As System.Drawing.Size
    Get
      Return MyBase.Size
    End Get
    Set(ByVal Value As System.Drawing.Size)
      ' The helper runs before the base size changes, so it receives the new value while the form
      ' still has its old size.
      SetAutoScaleModeOfSize(Me, Value, mblnInitializeDone, meintForm, False)
      MyBase.Size = Value
    End Set
  End Property

  ''' <summary>
  ''' Same pattern as Size, for the client area.
  ''' </summary>
  Public Shadows Property ClientSize() As System.Drawing.Size
    Get
      Return MyBase.ClientSize
    End Get
    Set(ByVal Value As System.Drawing.Size)
      SetAutoScaleModeOfClientSize(Me, Value, mblnInitializeDone, meintForm, False)
      MyBase.ClientSize = Value
    End Set
  End Property

  Private Sub Form_Activated(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Activated
    BTFActivated(Me, meintForm)
  End Sub

  ''' <summary>
  ''' Focus is set last, after the help topic, so cmdOK holds the focus once the form is visible.
  ''' </summary>
  Private Sub Form_Shown(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Shown
    BTFShown(Me, meintForm)

    MousePointerDefault()

    gHelp.SetTopic(Me, gUser, gWinOpt, Nothing, genuVersion.V1, clsSystems.menuType.Learn)

    SecureSetFocus(cmdOK)
  End Sub

  ''' <summary>
  ''' A close by the user is redirected: controls are validated, the OK handler runs FormHide, and
  ''' Cancel keeps the form from closing, so it can be shown again with CallShow. Closes that
  ''' UserIsClosing does not report go through unchanged.
  ''' </summary>
  Private Sub Form_FormClosing(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
    If UserIsClosing(Me, eventArgs) Then
      ValidateControls(Me)
      cmdOK_Click(Nothing, Nothing)
      eventArgs.Cancel = True
    End If
  End Sub


  ''' <summary>
  ''' Setting Cancel stops Windows Forms from switching to its built-in context-help mode; gHelp
  ''' shows a hint instead.
  ''' </summary>
  Private Sub Form_HelpButtonClicked(ByVal eventSender As Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles MyBase.HelpButtonClicked
    gHelp.ShowHint(False, gWinOpt)
    eventArgs.Cancel = True
  End Sub

  Private Sub OptionsSet()

  End Sub

  Private Sub OptionsGet()

  End Sub

  ''' <summary>
  ''' Also reached from Form_FormClosing with Nothing arguments, which this handler does not use.
  ''' </summary>
  Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click
    OptionsGet()

    FormHide(Me, meintForm)
  End Sub

  ''' <summary>
  ''' The link target follows the access type and must match the cases CallShow shows the link for.
  ''' SoldezoTest15Days is laid out with the product-based trials but links to the Soldezo page.
  ''' </summary>
  Private Sub lblFullVersion_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lblFullVersion.Click
    Select Case gAccess.Type
      Case clsAccess.menuType.SoldezoTest10Days, clsAccess.menuType.SoldezoTest30Days, clsAccess.menuType.SoldezoTest15Days
        clsURL.Show(clsURL.SoftwareLoadFullVersion(genuVersion.V5))
      Case clsAccess.menuType.COMTest30Days
        clsURL.Show(clsURL.COMFullVersion(genuVersion.V5))
      Case clsAccess.menuType.DALMEBEXTest30Days
        clsURL.Show(clsURL.FAZFullVersion(genuVersion.V5))
      Case clsAccess.menuType.BriteTroTest30Days
        clsURL.Show(clsURL.PCWeltFullVersion(genuVersion.V5))
      Case clsAccess.menuType.Full
        clsURL.Show(clsURL.DownloadProfessional(genuVersion.V5))
      Case clsAccess.menuType.WelretraTest30Days
        clsURL.Show(clsURL.BablaFullVersion(genuVersion.V5))
      ' Both Logisch trial types share one target, even though CallShow fills the contact panel
      ' rather than the link text for the USA product.
      Case clsAccess.menuType.LogischTest10Days, clsAccess.menuType.LogischUSATest10Days
        clsURL.Show(clsURL.LogischFullVersion(genuVersion.V5))
      Case Else
        UnexpectedCase("")
    End Select
  End Sub

  ''' <summary>
  ''' Targets exist only for access types whose layouts can give lblWellerel a text. The Logisch
  ''' trial types reach Case Else; for Logisch_A1, CallShow empties lblWellerel, which hides it.
  ''' </summary>
  Private Sub lblWellerel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lblWellerel.Click
    Select Case gAccess.Type
      Case clsAccess.menuType.SoldezoTest10Days, clsAccess.menuType.SoldezoTest30Days, clsAccess.menuType.SoldezoTest15Days
        clsURL.Show(clsURL.SoftwareLoadWellerel(genuVersion.V5))
      ' For COM and DALMEBEX nothing is opened and nothing is reported.
      Case clsAccess.menuType.COMTest30Days
      Case clsAccess.menuType.DALMEBEXTest30Days
      Case clsAccess.menuType.BriteTroTest30Days
        clsURL.Show(clsURL.PCWeltWellerel(genuVersion.V5))
      Case clsAccess.menuType.Full
        clsURL.Show(clsURL.DownloadContent(genuVersion.V5))
      Case clsAccess.menuType.WelretraTest30Days
        clsURL.Show(clsURL.BablaWellerel(genuVersion.V5))
      Case Else
        UnexpectedCase("")
    End Select
  End Sub

  ''' <summary>
  ''' Only the USA trial fills pnlContact, so this handler reports any other access type that
  ''' reaches it.
  ''' </summary>
  Private Sub lblContactEmail_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lblContactEmail.Click
    Select Case gAccess.Type
      Case clsAccess.menuType.LogischUSATest10Days
        clsURL.Show(clsURL.OrderEMail(True))
      Case Else
        UnexpectedCase("")
    End Select
  End Sub

  ''' <summary>
  ''' Same rule as the e-mail link: only LogischUSATest10Days has a target.
  ''' </summary>
  Private Sub lblContactURL_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lblContactURL.Click
    Select Case gAccess.Type
      Case clsAccess.menuType.LogischUSATest10Days
        clsURL.Show(clsURL.PublisherMain)
      Case Else
        UnexpectedCase("")
    End Select
  End Sub

  ''' <summary>
  ''' Each MouseEnter sets the hover colour and each MouseLeave restores the URL colour that
  ''' CallShow assigns, so a label never stays in the hover colour after the pointer leaves.
  ''' </summary>
  Private Sub lblFullVersion_MouseEnter(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles lblFullVersion.MouseEnter
    lblFullVersion.ForeColor = gColors(clsColors.menuType.URLMouseOver)
  End Sub

  Private Sub lblFullVersion_MouseLeave(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles lblFullVersion.MouseLeave
    lblFullVersion.ForeColor = gColors(clsColors.menuType.URL)
  End Sub

  Private Sub lblWellerel_MouseEnter(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles lblWellerel.MouseEnter
    lblWellerel.ForeColor = gColors(clsColors.menuType.URLMouseOver)
  End Sub

  Private Sub lblWellerel_MouseLeave(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles lblWellerel.MouseLeave
    lblWellerel.ForeColor = gColors(clsColors.menuType.URL)
  End Sub

  Private Sub lblContactEmail_MouseEnter(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles lblContactEmail.MouseEnter
    lblContactEmail.ForeColor = gColors(clsColors.menuType.URLMouseOver)
  End Sub

  Private Sub lblContactEmail_MouseLeave(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles lblContactEmail.MouseLeave
    lblContactEmail.ForeColor = gColors(clsColors.menuType.URL)
  End Sub

  Private Sub lblContactURL_MouseEnter(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles lblContactURL.MouseEnter
    lblContactURL.ForeColor = gColors(clsColors.menuType.URLMouseOver)
  End Sub

  Private Sub lblContactURL_MouseLeave(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles lblContactURL.MouseLeave
    lblContactURL.ForeColor = gColors(clsColors.menuType.URL)
  End Sub

  ''' <summary>
  ''' The icon and its link share one action; lblFullVersion_Click ignores its arguments, so Nothing
  ''' is passed.
  ''' </summary>
  Private Sub cmdUserLevel3_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdUserLevel_3.Click
    lblFullVersion_Click(Nothing, Nothing)
  End Sub

  ''' <summary>
  ''' Same delegation for the dictionary icon, which opens the target chosen by lblWellerel_Click.
  ''' </summary>
  Private Sub cmdDict_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdDict.Click
    lblWellerel_Click(Nothing, Nothing)
  End Sub
End Class
