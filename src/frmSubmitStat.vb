' Shows a dialog with a long read-only explanation of the usage statistics and, on request, builds
' and sends them. A click on the submit button runs CalcSubmitCode, which clears mstrSubmitCode
' and fills it through AddLong with a fixed sequence of numbers read from the global install,
' user, option and tutor objects, then encrypts the whole into a query string. The click handler
' appends that string to a URL, downloads it and reports success or failure. The values carry no
' labels, so each one's meaning rests only on its position: inserting, removing or reordering an
' AddLong call shifts every later value. Every exit (success, failure, Esc or the close box) goes
' through cmdCancel_Click, which hides the form.
Imports System.Text

Friend Class frmSubmitStat

    ''' <summary>
    ''' Identifies this form in every call to the shared helpers used here: showing, hiding, sizing,
    ''' colours, activation and system menus.
    ''' </summary>
    Private Const meintForm As modForms.genuForm = modForms.genuForm.SubmitStat
    ''' <summary>
    ''' Stays False until the constructor reaches its end, except for the value EarlyInitializeDone
    ''' returns. It is passed to both size setters on every size change.
    ''' </summary>
    Private mblnInitializeDone As Boolean
    ''' <summary>
    ''' Holds the raw AddLong output while CalcSubmitCode runs. After that it holds the encrypted
    ''' "?stat=" query, or an empty string if the query was too long. It is only read when the
    ''' submit click appends it to the URL.
    ''' </summary>
    Private mstrSubmitCode As String

    ''' <summary>
    ''' Read in order by the loop at the end of CalcSubmitCode. That loop stops at the first entry
    ''' that parses to 0, so no index here may be 0. Each index adds one value, or three if the
    ''' function was used, so changing the list changes the layout of everything after the header
    ''' part.
    ''' </summary>
    Private Const mstrSUBMIT_HELP_IND As String = "16/17/18/19/25/26/27/28/29/30/36/37/38/40/41/42/44/45/46/47/49/51/52/53/54/55/56/57/62/63/64/65/66/70/71/72/73/74/75/77/78/79/80/81/82/89/90/91/93/94/95/96/97/98/99/107/110/118/119/120/125/126/127/128/129/130/131/132/"
    'Indices in Submit String:
    '16/17/18/19 = F1 Help/Gezielte Hilfe
    '25/26/27/28/29/30 = Programm starten bis Benutzer/Tutor wechseln
    '36/37/38 = Beenden/Statistik übertragen/Über V+trainer/Handbuch
    '40/41/42 = Fehler/Verbesserung melden/Aktualisieren der Software
    '44/45/46/47 = Geheimworte/Schlüssel eingeben bis Wörterbuch
    '49 = Aktuellsten Satz, 51/52/53/54/55/56/57 = Navigation
    '62/63/64/65/66 = Neues Lernsystem bis Drucken
    '70/71/72/73/74/75 = Test willkürlich bis Kompakt
    '77/78/79/80/81/82 = Kreuzworträtsel bis Memory
    '89/90/91/93/94/95/96/97/98/99 = Lektionssystem bis Ansagen
    '107 = Errechnen lassen
    '110 = Bedienöffnung
    '118/119/120/125/126/127/128/129/130/131/132 = Ansicht bis ZÜ

    Private mblnDLCancel As Boolean

#Region "Initialize Form"
    ''' <summary>
    ''' Builds the explanatory text and sets up menus and colours. All of this happens before
    ''' mblnInitializeDone becomes True, so size changes made during construction are passed on with
    ''' the earlier flag.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        Me.InitializeComponent()
        clsMonoProblem.InitializeComponent2(Me)

        ' Size or ClientSize assignments made by InitializeComponent and the code below reach the
        ' shadowed setters with this value instead of plain False.
        mblnInitializeDone = EarlyInitializeDone()

        ' The whole text is collected in one builder and assigned to the text box once, rather
        ' than growing the box's Text piece by piece.
        Dim strText As New StringBuilder()

        strText.Append(vbNewLine)
        strText.Append(Ty("Bitte helfen Sie uns bei der Verbesserung des+V+trainers!§03265§"))
        strText.Append(vbNewLine & vbNewLine)
        strText.Append(Ty("Mit dieser Funktion können Sie uns bei der Entwicklung der nächsten V+trainer-Version sehr weiterhelfen.§03266§"))
        strText.Append(" " & Ty("Wenn Sie auf die Schaltfläche 'Statistik übertragen' klicken, sendet der+V+trainer eine statistische Auswertung Ihrer V+trainer-Nutzung - z.B. welche Trainingstypen Sie besonders häufig verwenden - verschlüsselt via Internet an den Entwickler der Software.§03267§"))
        strText.Append(" " & Ty("Dabei bleiben Sie vollkommen anonym, und es werden keinerlei persönliche Daten übertragen (ausführliche Informationen dazu s.u.).§03268§"))
        strText.Append(vbNewLine & vbNewLine)
        strText.Append(Ty("Mit Ihrem Beitrag können Sie direkten Einfluss auf die Weiterentwicklung der Software nehmen, weil er uns eine große Hilfe dabei ist, zu analysieren, welche V+trainer-Funktionen von den Anwendern besonders geschätzt und intensiv genutzt werden - und diese Funktionen gezielt weiterzuentwickeln.§03269§"))
        strText.Append(vbNewLine & vbNewLine)
        strText.AppendLine(Ty("Vielen Dank für Ihre Hilfe!§03270§"))
        strText.AppendLine("Martin Muster")
        strText.AppendLine(Ty("(Entwickler der V+trainer-Software)§03272§"))
        strText.Append(vbNewLine & vbNewLine & vbNewLine)
        strText.Append(UCase(Ty("Ausführliche Informationen zur Übertragung der Nutzungs-Statistik§03273§")))
        strText.Append(vbNewLine & vbNewLine)
        strText.Append(Ty("Da es grundsätzlich natürlich gut ist, wenn Sie mit der Weitergabe von Daten vorsichtig sind, finden Sie hier ausführliche Antworten auf einige berechtigte Fragen zu der Datenübertragung, um die wir Sie bitten:§03274§"))
        strText.Append(vbNewLine & vbNewLine & vbNewLine)
        strText.Append(Ty("?? Was für Informationen werden übertragen?§03275§"))
        strText.Append(vbNewLine & vbNewLine)
        strText.Append(Ty("Es werden keine persönlichen Daten übertragen, sondern ausschließlich Informationen, die uns Aufschluss darüber geben,§03276§"))
        strText.Append(vbNewLine & vbNewLine)
        strText.Append(Ty("* {{Informationen, die Aufschluss darüber geben,}} welche V+trainer-Einstellungen Sie als Anwender des+V+trainers bevorzugen: welches Lernsystem, welches Tutorsystem, welche Lektionsgröße etc.§03277§"))
        strText.Append(vbNewLine & vbNewLine)
        strText.Append(Ty("* {{Informationen, die Aufschluss darüber geben,}} wie intensiv die unterschiedlichen V+trainer-Funktionen genutzt werden, z.B. die verschiedenen Trainingstypen, Spracherkenner, Prüfungsmodus, Wörterbuch, Hilfetext und Midi-Musikdateien.§03278§"))
        strText.Append(vbNewLine & vbNewLine & vbNewLine)
        strText.Append(Ty("?? Wer garantiert mir, dass keine persönlichen Daten übertragen werden?§03279§"))
        strText.Append(vbNewLine & vbNewLine)
        strText.Append(Ty("Wir garantieren Ihnen, dass§03280§"))
        strText.Append(vbNewLine & vbNewLine)
        strText.Append(Ty("* {{Wir garantieren Ihnen, dass}} keine persönlichen Daten übertragen werden.§03281§"))
        strText.Append(" " & Ty("Überhaupt werden keinerlei Textinformationen übertragen, sondern nur Ja/Nein-Werte (z.B. ob Sie im Trainingstyp 'Trainieren' das Eingabefeld aktiviert haben, um die Antwort einzutippen), Zahl-Werte (z.B. die Anzahl der selbst erstellten Lernsysteme) und Datums-Werte (z.B. der Zeitpunkt der Installation).§03282§"))
        strText.Append(" " & Ty("Die einzigen Text-Werte sind die beiden Laufwerksbuchstaben von Quell- und Ziellaufwerk der V+trainer-Installation, (z.B. von Laufwerk e:\ nach c:\).§03283§"))
        strText.Append(vbNewLine & vbNewLine)
        strText.Append(Ty("* {{Wir garantieren Ihnen, dass}} ausschließlich 'V+trainer-interne' Informationen übertragen werden - also keine Informationen über Ihr Computersystem (mit Ausnahme der Bildschirmauflösung) und selbstverständlich auch keine Informationen, die außerhalb des+V+trainers auf Ihrem Computer gespeichert sind.§03284§"))
        strText.Append(vbNewLine & vbNewLine)
        strText.Append(Ty("* {{Wir garantieren Ihnen, dass}} die Informationen niemals ohne Ihr Wissen übertragen werden, sondern nur, wenn Sie dies aktiv auslösen, indem Sie im Menü 'Anwender / Persönliche Lernstatistik' auf die Schaltfläche 'Nutzungs-Statistik anonym an Entwickler übertragen' und dann auf 'Statistik übertragen' klicken.§03285§"))
        strText.Append(vbNewLine & vbNewLine)
        strText.Append(Ty("* {{Wir garantieren Ihnen, dass}} die übertragenen Daten ausschließlich vom Entwickler der Software ausgewertet und allenfalls zusammenfassend (z.B. auf der Internetseite www.lerntrainer.example) veröffentlicht werden.§03286§"))
        strText.Append(" " & Ty("Beispiel: 'der beliebteste Trainingstyp ist XYZ' oder 'x% aller Anwender nutzen den 'Expertenmodus' (3-Stufen-Symbol)'.§03287§"))
        strText.Append(vbNewLine & vbNewLine)
        strText.Append(Ty("Wir möchten unser Geld also nicht durch dubioses Datensammeln verdienen, sondern indem wir eine exzellente V+trainer-Software auf den Markt bringen, die genau den Bedürfnissen ihrer Anwender entspricht.§03288§"))
        strText.Append(vbNewLine & vbNewLine & vbNewLine)
        strText.Append(Ty("?? Wie werden die Informationen übertragen?§03289§"))
        strText.Append(vbNewLine & vbNewLine)
        strText.Append(Ty("Die Informationen werden in einer Zeichenkette zusammengefasst (Länge ca. 1 KB) und als Anfrage an den Server von www.lerntrainer.example gesendet - ähnlich wie ein Browser eine Anfrage an den Server sendet, wenn er die Internetseite www.lerntrainer.example anzeigt.§03290§"))
        strText.Append(" " & Ty("Der Server protokolliert diese Anfrage in einer (vor öffentlichem Zugriff geschützten) Log-Datei, und aus dieser Log-Datei werden die Informationen 'herausgefischt'.§03291§"))
        strText.Append(" " & Ty("Bei der Übertragung wird also nicht Ihre E-Mail-Adresse o.ä. verwendet, sondern nur die IP-Adresse der Internet-Sitzung wie beim normalen Surfen im Internet.§03292§"))
        strText.Append(vbNewLine & vbNewLine & vbNewLine)
        strText.Append(Ty("?? Was genau geschieht mit diesen Informationen?§03293§"))
        strText.Append(vbNewLine & vbNewLine)
        strText.Append(Ty("Die Informationen werden statistisch ausgewertet.§03294§"))
        strText.Append(" " & Ty("Uns interessiert dabei vor allem, wie häufig und intensiv die verschiedenen V+trainer-Funktionen genutzt werden, so dass wir die Weiterentwicklung des Programms auf die Bereiche konzentrieren können, die Ihnen wichtig sind:§03295§"))
        strText.Append(vbNewLine & vbNewLine)
        strText.Append(Ty("* Sollte sich z.B. herausstellen, dass der Trainingstyp 'Kreuzworträtsel' sehr häufig eingesetzt wird, der Trainingstyp 'Suchrätsel' dagegen fast nie, dann werden wir den Kreuzworträtseln bei der Weiterentwicklung mehr Aufmerksamkeit schenken als den Suchrätseln.§03296§"))
        strText.Append(vbNewLine & vbNewLine)
        strText.Append(Ty("* Sollten die mitgelieferten Midi-Musiktitel starken Anklang finden, werden wir versuchen, weitere Titel dieser Art hinzuzufügen; wenn dagegen schon jetzt keiner diese Musik hört, brauchen wir nicht mehr desselben!§03297§"))
        strText.Append(vbNewLine & vbNewLine)
        strText.Append(Ty("Wir setzen bei der Weiterentwicklung des Programms die Prioritäten also so, wie es Ihre bisherige Nutzung des+V+trainers nahe legt.§03298§"))
        strText.Append(" " & Ty("Zusätzlich werden wir voraussichtlich eine Zusammenfassung dieser Auswertung auf der Internetseite www.lerntrainer.example anzeigen:§03299§"))
        strText.Append(" " & Ty("'der beliebteste Trainingstyp ist XYZ'; 'x% aller Anwender nutzen den 'Expertenmodus' (3-Stufen-Symbol)' usw.§03300§"))
        strText.Append(vbNewLine & vbNewLine & vbNewLine)
        strText.Append(Ty("?? Wird beim Übertragen der Informationen auffliegen, dass ich eine Raubkopie des+V+trainers verwende?§03301§"))
        strText.Append(vbNewLine & vbNewLine)
        strText.Append(Ty("Nein, das kann aus diesen Informationen nicht ersehen werden; selbst wenn es so wäre, könnten wir damit nichts anfangen, denn die Informationen werden ja anonym übertragen.§03302§"))
        strText.Append(" " & Ty("Falls Sie eine Raubkopie verwenden, bitten wir Sie trotzdem zu überlegen, ob das Programm (und die über 15-jährige Entwicklungsarbeit, die darin steckt) nicht den Preis für ein legales Exemplar wert ist.§03303§"))
        strText.Append(" " & Ty("Falls Sie nicht dieser Ansicht sind, helfen Ihre Daten uns ja vielleicht, Sie mit der nächsten Version zu überzeugen...§03304§"))
        strText.Append(vbNewLine & vbNewLine & vbNewLine)
        strText.Append(Ty("?? Was passiert, wenn ich die Informationen mehrfach übertrage?§03305§"))
        strText.Append(vbNewLine & vbNewLine)
        strText.Append(Ty("Damit Ihre Daten kein Übergewicht gegenüber den Daten von anderen Anwendern erhalten, verwenden wir in diesem Fall nur Ihren aktuellsten Datensatz.§03306§"))
        strText.Append(" " & Ty("Dass zwei Datensätze von demselben Anwender kommen, lässt sich aus den übertragenen Informationen ablesen, obwohl sie anonym sind, nämlich u.a. am Installations-Zeitpunkt, der kaum bei zwei Anwendern genau identisch sein dürfte.§03307§"))
        strText.Append(vbNewLine & vbNewLine & vbNewLine)
        strText.Append(Ty("Ich hoffe, dass ich Sie überzeugen konnte, dass das Übertragen der Informationen Ihnen nicht schadet, der Weiterentwicklung des+V+trainers aber sehr nützt - und bedanke mich herzlich für Ihre Hilfe, mindestens aber für Ihre Aufmerksamkeit.§03308§"))
        strText.Append(vbNewLine & vbNewLine)
        strText.AppendLine("Martin Muster")
        strText.AppendLine(Ty("(Entwickler der V+trainer-Software)§03310§"))

        ' With the caret at position 0 and an empty selection, the box opens at the top with
        ' nothing highlighted.
        txtSubmitStat.Text = strText.ToString()
        txtSubmitStat.SelectionStart = 0
        txtSubmitStat.SelectionLength = 0

        'Inizialisierung aller Steuerelemente, die Systemmenüs haben:
        Ty(Me, ToolTip1, genuForm.SubmitStat, Ty("Nutzungs-Statistik anonym an Entwickler übertragen§03264§"), clsUserInterface.menuResolveMode.FirstTime)
        'Inizialisierung der Farben aller Steuerelemente, die Farben haben:
        gColors.NewColors(Me, meintForm, clsColors.menuResolveMode.FirstTime)

        ' From here on, the size setters are told that initialization is complete.
        mblnInitializeDone = True
    End Sub
    Friend Sub CallShow()
        ' Showing is delegated to the frame together with the form id. This form does not call
        ' Show itself.
        gfrmFrame.ShowWithCmdGen(Me, meintForm)
    End Sub
    ''' <summary>
    ''' Shadows the base property, so a caller holding the form as frmSubmitStat goes through this
    ''' adapter. A caller holding it as a plain Form reaches the base property directly.
    ''' </summary>
    Public Shadows Property Size() As System.Drawing.Size 'Verursacht Initialisierung bei Bedarf
        'Purpose : Gemeinsames Setzen und Anpassen von Größe und Font
        'Remarks : Für Größe des Formulars als Ganzes
        Get
            Return MyBase.Size
        End Get
        Set(ByVal value As System.Drawing.Size)
            ' The helper runs before the base assignment, so it sees the requested size and the
            ' initialization flag while the form still has its old size.
            SetAutoScaleModeOfSize(Me, value, mblnInitializeDone, meintForm, False)
            MyBase.Size = value
        End Set
    End Property
    Public Shadows Property ClientSize() As System.Drawing.Size 'Verursacht Initialisierung bei Bedarf
        'Purpose : Gemeinsames Setzen und Anpassen von Größe und Font
        'Remarks : Für Größe des Client-Gebiets des Formulars
        Get
            Return MyBase.ClientSize
        End Get
        Set(ByVal value As System.Drawing.Size)
            ' Same order as the Size setter: adjust first, then assign the client area.
            SetAutoScaleModeOfClientSize(Me, value, mblnInitializeDone, meintForm, False)
            MyBase.ClientSize = value
        End Set
    End Property
#End Region

#Region "Activate Form"
    Private Sub Form_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        BTFActivated(Me, meintForm)
    End Sub
    Private Sub Form_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        ' The shared activation work comes first, then the cursor is reset, the help topic is set
        ' and focus moves to the submit button.
        BTFShown(Me, meintForm)
        MousePointerDefault()
        gHelp.SetTopic(Me, gUser, gWinOpt, Nothing, genuVersion.V1, clsSystems.menuType.Learn)
        ' Focus goes to the submit button, not to the long text box.
        SecureSetFocus(cmdSubmitStat)
    End Sub
#End Region

#Region "Deactivate Form, Handels"
    Private Sub frmSubmitStat_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Only a close that UserIsClosing reports as coming from the user is intercepted. It goes
        ' through the cancel path and the close itself is cancelled, so the form is hidden instead
        ' of unloaded.
        If UserIsClosing(Me, e) Then
            cmdCancel_Click(cmdCancel, New System.EventArgs())
            e.Cancel = True 'Abbruch des Entladens eines Form
        End If
    End Sub
    Private Sub Form_HelpButtonClicked(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.HelpButtonClicked
        ' Shows the hint instead of the default help behaviour. Setting e.Cancel suppresses the
        ' standard help-cursor mode of the caption help button.
        gHelp.ShowHint(False, gWinOpt)
        e.Cancel = True
    End Sub
#End Region

#Region "Evaluate Keyboard"
    Private Sub frmSubmitStat_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        ' Esc takes the same path as the cancel button. Other keys pass through unchanged.
        Select Case e.KeyChar
            Case Chr(27) 'Esc
                cmdCancel_Click(cmdCancel, New System.EventArgs())
        End Select
    End Sub
#End Region

#Region "Action"
    Private Sub cmdSubmitStat_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdSubmitStat.Click
        ' The button is disabled before the synchronous calculation and download, so a second
        ' click cannot start a second transfer. cmdCancel_Click re-enables it.
        cmdSubmitStat.Enabled = False
        MousePointerHourglass()
        CalcSubmitCode()
        Dim objDownload As New clsDownload
        ' The encrypted query is appended directly to the submit URL. The download object is
        ' disposed right after the call, whatever the result.
        Dim lngDLResult As Long = objDownload.DownloadFile(clsURL.SubmitStat(genuVersion.V5) & mstrSubmitCode, "", Nothing, Nothing)
        objDownload.Dispose()
        MousePointerDefault()
        ' Only a result of 0 counts as success. Any other value, whatever its cause, shows the
        ' same connection-failure message.
        Select Case lngDLResult
            Case 0
                MsgBoxNormal(Ty("Vielen Dank für Ihre Hilfe!§03311§"), _
                                MsgBoxStyle.OkOnly Or MsgBoxStyle.ApplicationModal, _
                                Ty("Statistik erfolgreich übertragen§03312§"))
            Case Else
                MsgBoxNormal(Ty("Die Übertragung der Statistik ist fehlgeschlagen, da die Internetverbindung nicht hergestellt werden konnte. Bitte rufen Sie die Funktion zu einem späteren Zeitpunkt noch einmal auf.§03313§"), _
                                MsgBoxStyle.OkOnly Or MsgBoxStyle.ApplicationModal, _
                                Ty("Fehler{{error}} beim Übertragen der Statistik§03314§"))

        End Select
        ' After either message, the cancel path re-enables the button and hides the form.
        cmdCancel_Click(cmdCancel, New System.EventArgs())
    End Sub
    ''' <summary>
    ''' This is the shared exit for the cancel button, Esc, the close box and the end of a submit.
    ''' It sets the cancel flag, calls DoEvents with the cancel reason, re-enables the submit button
    ''' and hides the form.
    ''' </summary>
    Private Sub cmdCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        mblnDLCancel = True
        DoEvents(genuDoEventsReason.CancelRunningProgress)
        cmdSubmitStat.Enabled = True
        HideForm()
    End Sub
    Private Sub HideForm()
        ' The form is hidden through the shared helper rather than closed, so this instance
        ' remains for a later CallShow.
        FormHide(Me, meintForm)
    End Sub
    ''' <summary>
    ''' Appends every statistic to mstrSubmitCode in a fixed order and then encrypts it. The header
    ''' comes first: constants, ids, install time, drive letters, publisher and screen size. Then
    ''' the language bitmask, user and training statistics, option bit-fields, file counts and the
    ''' per-function usage list.
    ''' </summary>
    Private Sub CalcSubmitCode()
        Dim lngTemp As Double
        Dim i, j, k As Integer
        Dim lngInstFirstLong As Integer
        Dim lngInstFirstShort As Integer
        Dim lngFirstLoginLong As Integer
        Dim lngFirstLoginShort As Integer
        Dim lngValue As Integer
        Dim lngTotal As Integer
        Dim lngBitVal As Integer
        Dim objStatOfMode As clsUserStatSum
        Dim intFunc As Short
        Dim strFunc As String
        Dim strCodeLearnSys As String = ""
        Dim strCodeTutSys As String = ""
        Dim strPathVoc As String = ""

        ' Each date is sent as two integers: the whole part of its Double, and the fraction times
        ' 8,640,000 (86,400 × 100). For example, a fraction of 0.5 gives 4,320,000.
        lngTemp = DblOfDtm(gInstallInfo.mdtmInstDateTime)
        lngInstFirstLong = CInt(Int(lngTemp))
        lngInstFirstShort = CInt((lngTemp - lngInstFirstLong) * 8640000.0)
        lngTemp = DblOfDtm(gUser.mdtmFirstLogin)
        lngFirstLoginLong = CInt(Int(lngTemp))
        lngFirstLoginShort = CInt((lngTemp - lngFirstLoginLong) * 8640000.0)

        ' Cleared here because AddLong only appends. Without this, a second submit would also send
        ' the previous code.
        mstrSubmitCode = ""

        ' The two leading constants are sent before any real data, so every code begins with the
        ' same two values.
        AddLong(20000)
        AddLong(40050)
        AddLong(gInstallInfo.mintPrgID(1))
        AddLong(gInstallInfo.mintPrgID(2))
        AddLong(gUser.mintID)
        AddLong(lngInstFirstLong)
        AddLong(lngInstFirstShort)
        AddLong(gInstallInfo.mintInstID(1))
        AddLong(gInstallInfo.mintInstID(2))
        ' Only the character code of the first character of each path is sent, for example the
        ' code of "C" for a path on drive C.
        AddLong(SecureAscW(Strings.Left(gInstallInfo.mstrInstSourcePath, 1), 0))
        AddLong(SecureAscW(Strings.Left(gInstallInfo.AppPathLocal(), 1), 0))
        lngBitVal = 0
        ' LKG gives 1, VR and BrVR give 2. Any other publisher calls UnexpectedCase and sends 0.
        Select Case gAccess.Publisher
            Case genuPublisher.LKG
                lngBitVal += 1
            Case genuPublisher.VR, genuPublisher.BrVR
                lngBitVal += 2
            Case Else
                UnexpectedCase("")
        End Select
        AddLong(lngBitVal)
        AddLong(10)
        ' The primary screen's pixel width and height are sent. They are followed by the fixed
        ' value before them and two fixed zeros after them.
        AddLong(System.Windows.Forms.Screen.PrimaryScreen.Bounds.Width)
        AddLong(System.Windows.Forms.Screen.PrimaryScreen.Bounds.Height)
        AddLong(0)
        AddLong(0)

        'Installierte Sprachen
        lngTotal = 0
        ' Each of the 12 language/course pairs owns one bit, 1 for k=1 up to 2048 for k=12. For
        ' example, if only pairs 1 and 4 are found, the total is 1 + 8 = 9.
        lngBitVal = 1
        For k = 1 To 12
            Select Case k
                Case 1
                    strCodeLearnSys = "Englisch"
                    strCodeTutSys = "Grundwortschatz"
                Case 2
                    strCodeLearnSys = "Englisch"
                    strCodeTutSys = "Der Englisch-Kurs"
                Case 3
                    strCodeLearnSys = "Französisch"
                    strCodeTutSys = "Grundwortschatz"
                Case 4
                    strCodeLearnSys = "Französisch"
                    strCodeTutSys = "Der Französisch-Kurs"
                Case 5
                    strCodeLearnSys = "Italienisch"
                    strCodeTutSys = "Grundwortschatz"
                Case 6
                    strCodeLearnSys = "Italienisch"
                    strCodeTutSys = "Der Italienisch-Kurs"
                Case 7
                    strCodeLearnSys = "Spanisch"
                    strCodeTutSys = "Grundwortschatz"
                Case 8
                    strCodeLearnSys = "Spanisch"
                    strCodeTutSys = "Der Spanisch-Kurs"
                Case 9
                    strCodeLearnSys = "Englisch"
                    strCodeTutSys = "Business English"
                Case 10
                    strCodeLearnSys = "Hebräisch"
                    strCodeTutSys = "Stähli"
                Case 11
                    strCodeLearnSys = "Griechisch"
                    strCodeTutSys = "Rehkopf"
                Case 12
                    strCodeLearnSys = "Latein"
                    strCodeTutSys = "Compendium Vocabulorum"
            End Select
            ' The course name gets its file suffix first. A pair counts if the file is in the
            ' installed or common folder, or, failing both, in the user's own folder. A pair found
            ' in several places still adds its bit only once.
            strCodeTutSys = WithSuffixVTCur(strCodeTutSys)
            If FileExists(gInstallInfo.PathInstalledVoc(strCodeLearnSys), strCodeTutSys) _
                    Or FileExists(gInstallInfo.PathCommonVoc(strCodeLearnSys), strCodeTutSys) Then
                lngTotal += lngBitVal
            ElseIf FileExists(gUser.PathVoc(strCodeLearnSys) & strCodeTutSys) Then
                lngTotal += lngBitVal
            End If
            lngBitVal = lngBitVal * 2
        Next k
        AddLong(lngTotal)

        ' The number of subfolders in the user path is sent as a single value.
        lngValue = SubDirCount(gInstallInfo.mstrPathUser)
        AddLong(lngValue)

        AddLong(lngFirstLoginLong)
        AddLong(lngFirstLoginShort)
        AddLong(IIfInt(gUser.mblnConvertedV1, 1, 0))
        AddLong(gUser.mintSession)
        AddLong(gUser.mintVocLearn)
        AddLong(gUser.mintEditVoc)
        ' Five mode records (0 to 4) and then ten training records (1 to 10) each send four values
        ' in the same field order, 60 values in all.
        For j = 0 To 4
            objStatOfMode = gUser.mStatOfMode(j)
            AddLong(objStatOfMode.mintUnitVoc)
            AddLong(objStatOfMode.mintValue)
            AddLong(objStatOfMode.mintTime)
            AddLong(objStatOfMode.mintUnit)
        Next j
        For j = 1 To 10
            objStatOfMode = gUser.mStatOfTrain(j)
            AddLong(objStatOfMode.mintUnitVoc)
            AddLong(objStatOfMode.mintValue)
            AddLong(objStatOfMode.mintTime)
            AddLong(objStatOfMode.mintUnit)
        Next j
        AddLong(gUser.mintDictSearch)
        AddLong(gUser.mintDictScroll)
        AddLong(gUser.mintDictEnter)
        AddLong(gUser.mintConvertFiles)
        AddLong(gUser.mintConvertVocs)
        AddLong(gUser.mintHelpOpen)
        AddLong(gUser.meintProgramLevel)
        AddLong(gWinOpt.mshoTuStVocsPerDay)
        AddLong(gWinOpt.mshoTuStSys)
        ' AddLong turns any negative value into 0. With the +1, values from -1 upward stay
        ' distinct after that clamp, for example -1 becomes 0 and 0 becomes 1.
        AddLong(gWinOpt.mshoTuStCboTutPic + 1)
        AddLong(gWinOpt.mshoTuStLstTutPic + 1)
        AddLong(gUser.mUnitOptCommon.mintPuzzleFieldSizeX(0))
        AddLong(gUser.mUnitOptCommon.mintPuzzleFieldSizeY(0))
        AddLong(gWinOpt.mshoMemoCardStyle)
        AddLong(gLearnSystems.Count)
        AddLong(gTutSystems.Count)
        ' Groups of Boolean options are packed into small bit-fields, one AddLong per group. For
        ' example, full screen on with auto news on gives 1 + 4 = 5.
        lngTotal = 0
        If gWinOpt.mblnMdiFullScreen Then lngTotal += 1
        If gWinOpt.mblnBlockAutoHints Then lngTotal += 2
        If gWinOpt.mblnIWebNewsAuto Then lngTotal += 4
        AddLong(lngTotal)
        lngTotal = 0
        If gWinOpt.mblnEditAdd1 Then lngTotal += 1
        If gWinOpt.mblnEditView1 Then lngTotal += 2
        If gWinOpt.mblnEditMed1 Then lngTotal += 4
        AddLong(lngTotal)
        lngTotal = 0
        If gOptionsOpt.mblnInputOn Then lngTotal += 1
        If gOptionsOpt.mblnMusicTrain Then lngTotal += 2
        If gOptionsOpt.mblnMusicBreak Then lngTotal += 4
        If gOptionsOpt.mblnMusicSession Then lngTotal += 8
        AddLong(lngTotal)
        lngTotal = 0
        lngBitVal = 1
        ' Each of the ten training types owns one bit, 1 to 512, in the same way as the language
        ' mask.
        For i = 1 To 10
            If gOptionsOpt.mblnMusicTrainType(i) Then lngTotal += lngBitVal
            lngBitVal = lngBitVal * 2
        Next i
        AddLong(lngTotal)

        'Vokabeln:
        For intFunc = 0 To 1
            ' Subfolders are counted first in the common vocabulary folder and then in the user's
            ' vocabulary folder, in that fixed order.
            Select Case intFunc
                Case 0
                    strPathVoc = gInstallInfo.PathCommon(clsFile.menuFolder.Voc)
                Case 1
                    strPathVoc = gUser.mstrPathVoc
            End Select
            lngTemp = SubDirCount(strPathVoc)
            AddLong(CInt(lngTemp))
        Next intFunc

        Dim strTR As String
        Dim strFile As String()
        lngBitVal = 0
        ' lngBitVal is reused here as a plain accumulator. The sizes of all matching training
        ' files are added up, and 0 is sent when SecureGetFiles returns Nothing.
        strFile = SecureGetFiles(gUser.mstrPathTrain, WithSuffix("*", gstrSUFFIX_TR(genuVersion.V5)))
        If Not strFile Is Nothing Then
            For Each strTR In strFile
                lngBitVal += CInt(SecureFileSize(strTR))
            Next strTR
        End If
        AddLong(CInt(lngBitVal))
        ' The next values are the counts of two more training file types, the tutor's blink count,
        ' and the file count in the user's data folder.
        lngBitVal = FileCount(gUser.mstrPathTrain, WithSuffix("*", gstrSUFFIX_TF(genuVersion.V5)))
        AddLong(CInt(lngBitVal))
        lngBitVal = FileCount(gUser.mstrPathTrain, WithSuffix("*", gstrSUFFIX_TU(genuVersion.V5)))
        AddLong(CInt(lngBitVal))
        AddLong(gTutor.mintNBlink)
        lngBitVal = FileCount(gUser.mstrPathDataMid, "*.*")
        AddLong(CInt(lngBitVal))

        ' The index list is consumed one entry at a time. Each index sends its use count. Only
        ' when the count is above 0 are two more values sent, so a reader must check the count
        ' before expecting them.
        strFunc = mstrSUBMIT_HELP_IND
        Do
            k = DataInt(NextStr(strFunc, "/"), 0)
            If k > 0 Then
                AddLong(gUser.mintFuncUseCount(k))
                If gUser.mintFuncUseCount(k) > 0 Then
                    ' The first-use time is given in 10-second steps after the first login. For
                    ' example, 123 seconds later gives 12. A first use before the first login is
                    ' sent as 0, not as a negative value.
                    If gUser.mdtmFuncUseFirst(k) >= gUser.mdtmFirstLogin Then
                        lngValue = CInt(gUser.mdtmFuncUseFirst(k).Subtract(gUser.mdtmFirstLogin).TotalSeconds / 10)
                    Else
                        lngValue = 0
                    End If
                    AddLong(lngValue) 'Differenz in 10 sec.
                    ' The stored use time is divided by 100 and truncated. For example, 4567
                    ' becomes 45.
                    AddLong(CInt(Int(gUser.mintFuncUseTime(k) / 100))) 'Dezisekunden
                End If
            End If
        Loop Until k = 0

        'Codieren
        mstrSubmitCode = "?stat=" & clsCrypt.Crypt(clsCrypt.menuType.SubmitUserStat, mstrSubmitCode)
        ' Encryption happens over the complete code in one step. A query longer than 2048
        ' characters is replaced by an empty string, so the request then goes to the bare URL.
        If Len(mstrSubmitCode) > 2048 Then mstrSubmitCode = ""
    End Sub
    ''' <summary>
    ''' Appends one number as base-128 digits, most significant first. Every digit except the last
    ''' has 128 added, so the last one ends the number. For example, 300 becomes characters 130 and
    ''' 44 (2 × 128 + 44), and 0 becomes the single character 0.
    ''' </summary>
    Private Sub AddLong(ByVal vintILong As Integer)
        Dim lngSeg As Integer
        Dim strLong As String = ""
        ' Negative input is clamped to 0, so no negative number can be encoded.
        If vintILong < 0 Then vintILong = 0
        Do
            lngSeg = vintILong Mod 128
            vintILong = vintILong \ 128
            ' The first digit produced is the lowest one, and it ends up last in the string
            ' without the flag. Every digit added in front of it carries the +128 flag.
            If Len(strLong) > 0 Then lngSeg = lngSeg + 128
            strLong = ChrW(lngSeg) & strLong
        Loop Until vintILong = 0
        mstrSubmitCode = mstrSubmitCode & strLong
    End Sub
#End Region

End Class
