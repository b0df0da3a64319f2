' Provides the colour-scheme window: a virtual, owner-drawn list of colour types, preview labels
' and a colour dialog for editing entries. The constructor fills the combos and the category list
' and keeps mblnInitializeDone False until the end, so the size setters and list events can tell
' start-up apart. CallShow loads the data, runs the combo and category handlers once by hand, then
' shows the form. The list maps each row to a colour type through meintColorOfItem and back
' through mintItemOfColor. A colour change writes to gColors, records undo entries, redraws the
' touched rows and refreshes the example; Cancel or Escape then settles which scheme stays in use.
Option Explicit On

Partial Friend Class frmColors
    Inherits System.Windows.Forms.Form

    '------------------------------------------------------
    '   Formular für die Farbgebungseinstellung
    '------------------------------------------------------

    '---------- Fenstergröße -----------------------------------------------------------------

    Private meintColorOfItem(298) As clsColors.menuType
    ''' <summary>
    ''' Reverse of meintColorOfItem: indexed by colour type, it gives the list row showing that
    ''' type; cmdChangeColor_Click treats a negative value as "not in the list".
    ''' </summary>
    Private mintItemOfColor(299) As Integer

    '---------- Feld zur Erstellung der Rahmen im Bild:
    Private lblFrameTrainText(3) As Label

    '---------- Feld zur Hintergrundbild-Farbübernahme, 29.09.04:

    ' 08.02.2016

    '---------- Zur Layout-Vorschau von Vokabeleinträgen:
    Private mVPLayoutArgs As New clsVPLayoutArgs(genuCT.QU)
    Private mVPLayoutScale As New clsVPLayoutScale

    ''' <summary>
    ''' Order matters here: the designer controls must exist before the label array, the image copy
    ''' and the colour setup use them. mblnInitializeDone stays False until the last line.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        'Dieser Aufruf ist für den Windows Form-Designer erforderlich.
        InitializeComponent()
        Call clsMonoProblem.InitializeComponent2(Me)

        '---- lblFrame...-Initialisierung:
        lblFrameTrainText(0) = Me.lblFrameTrain_0
        lblFrameTrainText(1) = Me.lblFrameTrain_1
        lblFrameTrainText(2) = Me.lblFrameTrain_2
        lblFrameTrainText(3) = Me.lblFrameTrain_3

        '---- 29.09.04:
        Dim intI As Integer
        ' Keeps its own copy of the images from imlGen; the loop fills indexes 0 to Count - 1.
        ReDim mimgGenCopy(imlGen.Images.Count)
        For intI = 0 To imlGen.Images.Count - 1
            mimgGenCopy(intI) = imlGen.Images(intI)
        Next intI

        mVPLayoutArgs.SetInsetEntryViewer()
        mVPLayoutArgs.SetAlignmentEntryViewer(1.5!)
        mVPLayoutScale.CalcExpEntryViewer()

        ' A second colour object, separate from gColors; cmdChangeColor_Click uses it to find
        ' colours identical to the edited one.
        mColorsPref = New clsColors
        mColorsPref.SetPrefs()

        'Hint:
        Call Ty(Me, ToolTip1, genuForm.Colors, Ty("Farbschema auswählen und bearbeiten§06340§"), clsUserInterface.menuResolveMode.FirstTime)

        ' Applies the colours to this form for the first time, then colours the preview labels
        ' that are outside the list.
        Call ColorsChanged(clsColors.menuResolveMode.FirstTimeStoreColors)

        '---- neues Hinweissymbol (19.01.2010):
        Call clsHelp.SetHintImg(Me, picHint)

        'cboPicExample ('_I_' + '!'):
        Call CboFill(Me.cboPicExample, Ty("(Keine)#Rahmenfenster#Normales Fenster / Registerkarten#V+einträge: Tabellen und Lücken#Spracherkenner: Auswertung#Zuordnen: Linien#Kreuzworträtsel (quadratisch)#Kreuzworträtsel (sechseckig)#Kreuzworträtsel (achteckig)#Suchrätsel (quadratisch)#Suchrätsel (sechseckig)#Suchrätsel (achteckig)#Memo: Kärtchen#Auswertung: Fehlerdiagramm#Auswertung: Zeitdiagramm#Kärtchen drucken: Layout-Vorschau#Liste drucken: Layout-Vorschau#Liste drucken: Musterzeile#Lernsystem#Tutorsystem#Prüfung#Lautschrift-Tabelle§06341§"), 0)


        ' Raised while lstCategory is rebuilt and lowered right after, so code that checks it can
        ' tell these item changes come from filling the list.
        mblnChangingLstCategory = True

        'lstCategory aufbauen ('3')
        lstCategory.Items.Clear()
        ' Category names start at index 1, so list position n holds category n + 1, e.g. position
        ' 0 shows mstrCategoryName(1).
        For vintI As Integer = 1 To 29
            lstCategory.Items.Add(clsColors.mstrCategoryName(vintI))
        Next vintI

        mblnChangingLstCategory = False

        'cboExample ('_I_()_II_+'3')
        Call CboFill(Me.cboExample, Ty("Beispiel 1#Beispiel 2#Beispiel 3§06342§"), 0)

        'lstExample ('3')
        With Me.lstExample.Items
            .Clear()
            .Add(Ty("Beispiel 1§06343§"), True)
            .Add(Ty("Beispiel 2§06344§"), False)
            .Add(Ty("Beispiel 3§06345§"), False)
        End With

        'nur wegen Einhaltung des Musters:
        mblnInitializeDone = EarlyInitializeDone()
        ' Runs while mblnInitializeDone still holds the value of EarlyInitializeDone, which the
        ' Size and ClientSize setters pass on while the bounds are set.
        Call SetFrmBounds(Me, mintSTART_WIDTH_px, mintSTART_HEIGHT_px)

        '---- Farbdialog-Einstellungen:
        tabColors.SelectedTab = tpgCategory

        ' From here on the Layout and ItemSelectionChanged handlers stop returning early.
        mblnInitializeDone = True
    End Sub

    ''' <summary>
    ''' Loads the scheme combos and window options, then calls cboFile_SelectedIndexChanged and
    ''' lstCategory_ItemCheck directly with Nothing arguments so the list and preview match the
    ''' current selection before the form appears. Return Nothing gives the enum's zero value.
    ''' </summary>
    Friend Function CallShow() As frmColors.menuResult
        'Daten laden und Caption setzen:
        Call RefreshCbos(gUser.mstrColorsFileCapt, False)

        'auch Checkboxen und andere Optionen:
        Call OptionsSet()

        ' Runs after the data has been loaded, because loading texts can change how wide the
        ' column contents need to be.
        Call RefreshLvwColumns(False) '--- falls während Einlesen von Texten an Größe Spalteninhalten was geändert

        Call cboFile_SelectedIndexChanged(cboFile, Nothing)
        Call lstCategory_ItemCheck(lstCategory, Nothing)

        'zeigt Form an:
        Call gfrmFrame.ShowWithCmdGen(Me, genuForm.Colors)

        Return Nothing
    End Function

    ''' <summary>
    ''' Hides the base Size so every resize first passes the new value and the initialization state
    ''' to SetAutoScaleModeOfSize, and only then is applied.
    ''' </summary>
    Public Shadows Property Size() As System.Drawing.Size
        Get
            Return MyBase.Size
        End Get
        Set(ByVal Value As System.Drawing.Size)
            Call SetAutoScaleModeOfSize(Me, Value, mblnInitializeDone, genuForm.Colors, False)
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
            Call SetAutoScaleModeOfClientSize(Me, Value, mblnInitializeDone, genuForm.Colors, False)
            MyBase.ClientSize = Value
        End Set
    End Property

    ''' <summary>
    ''' Applies the scheme through gColors.NewColors, then sets the preview labels by hand because
    ''' they are not driven by the list.
    ''' </summary>
    Friend Sub ColorsChanged(ByVal veintMode As clsColors.menuResolveMode)
        gColors.NewColors(Me, genuForm.Colors, veintMode)

        '---- Beispiele erstellen: einige Farben sind außerhalb von lvwColors individuell eingestellt:
        Me.lblExampleWarning.BackColor = gColors(clsColors.menuType.Warning)
        Me.lblExampleWarning.ForeColor = gColors(clsColors.menuType.WarningText)

        '--------- Rahmen-Labels und Label für Symbol:
        Me.lblFrameFile.BackColor = gColors(clsColors.menuType.FramePicFile)
        Me.lblFrameTrain.BackColor = gColors(clsColors.menuType.FramePicTrain)

        ' All four frame-text labels first get the normal text colour; the next two lines then
        ' override label 1 (selected) and label 3 (inactive), so only labels 0 and 2 keep the
        ' normal colour.
        For intI As Integer = 0 To 3
            Me.lblFrameTrainText(intI).BackColor = gColors(clsColors.menuType.FramePicTrain)

            Me.lblFrameTrainText(intI).ForeColor = gColors(clsColors.menuType.FrameTextNorm)
        Next intI

        Me.lblFrameTrainText(1).ForeColor = gColors(clsColors.menuType.FrameTextSel)
        Me.lblFrameTrainText(3).ForeColor = gColors(clsColors.menuType.FrameTextInactive)

        Me.lblFrameTask.BackColor = gColors(clsColors.menuType.FrameDot)
        Me.lblFrameSymbol.BackColor = gColors(clsColors.menuType.FramePicSymbol)
    End Sub

    '-----------------------------------------------------------------------------------
    '   Fenstermethoden
    '-----------------------------------------------------------------------------------

    ' => 18.03.22
    Private Sub Form_Activated(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles Me.Activated
        Call BTFActivated(Me, genuForm.Colors)
    End Sub

    ' => 18.03.22
    Private Sub Form_Shown(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Shown
        ' Once the form is visible, resets the mouse pointer and sets the help topic.
        Call BTFShown(Me, genuForm.Colors)

        Call MousePointerDefault()
        ' => 26.06.2023
        gHelp.SetTopic(Me, gUser, gWinOpt, Nothing, genuVersion.V1, clsSystems.menuType.Learn)
    End Sub

    Private Sub Form_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        ' ChrW(27) is the Escape key, which takes the same path as the Cancel button, including
        ' its checks for unsaved changes.
        If e.KeyChar = ChrW(27) Then
            'wie Button-Click:
            Call cmdCancel_Click(cmdCancel, New System.EventArgs())
            'und Ton verhindern
            e.Handled = True
        End If
    End Sub

    '----- Wichtig, falls mit Fragezeichen-Pfeil Objekte angeklickt werden:
    Private Sub Form_HelpButtonClicked(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.HelpButtonClicked
        'zeigt zum Fragezeichen passendes Hinweisfenster an:
        Call gHelp.ShowHint(False, gWinOpt)

        'verhindert die Standardbehandlung des Hilfe-Buttons:
        e.Cancel = True

    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        Dim strText As String
        Dim blnIsDifferent As Boolean
        Dim msgResult As MsgBoxResult


        ' Closing is refused while the scheme has unsaved edits; the user has to save or discard
        ' first.
        If mblnCurFileChanged Then
            Call MsgBoxWithProgramTitle(Ty("Das aktuelle Farbschema wurde geändert - bitte klicken Sie zuerst auf 'Speichern' oder 'Verwerfen'!§06346§"), MsgBoxStyle.OkOnly)
        Else

            '---------- Farb-Datei auf Änderung checken:
            blnIsDifferent = False
            ' The first combo entry stands for using no scheme file, so it is compared with an
            ' empty caption. Any other entry is compared by its text with the scheme the user last
            ' used.
            If cboFile.SelectedIndex = 0 Then
                blnIsDifferent = Not String.IsNullOrEmpty(gUser.mstrColorsFileCapt)
            Else
                'zuletzt benutztes Farbschema nach Namen vergleichen:
                blnIsDifferent = gUser.mstrColorsFileCapt <> cboFile.Text
            End If

            If blnIsDifferent Then
                strText = Ty("Möchten Sie die Farbgebung (unter Ihrem Anwenderkürzel) auf das zuletzt bearbeitete Farbschema '~1' umstellen?§06347§")
                msgResult = MsgBoxNormal(Tx(strText, cboFile.Text), MsgBoxStyle.YesNoCancel, Ty("Farbschema verwenden?§06348§"))
                ' Cancel leaves the window open, Yes makes the shown scheme the user's scheme, and
                ' No closes without changing it.
                Select Case msgResult
                    Case MsgBoxResult.Cancel
                        Exit Sub

                    Case MsgBoxResult.Yes
                        If cboFile.SelectedIndex = 0 Then
                            'kein Filename, aber Anwender:
                            gUser.mstrColorsFileCapt = ""
                        Else
                            gUser.mstrColorsFileCapt = cboFile.Text
                        End If

                        'für MsgBoxResult.No nichts tun
                End Select
            End If


            'Optionen übertragen:
            Call OptionsGet()

            'Fenster schliessen:
            Call HideForm()
        End If
    End Sub

    ''' <summary>
    ''' Closes the window through FormHide for genuForm.Colors; both Cancel and Escape end up here.
    ''' </summary>
    Private Sub HideForm()
        Call FormHide(Me, genuForm.Colors)
    End Sub

    '*****************************************************************************************
    '   Verwaltung der Einstellung/dem Setzen von Optionen
    '*****************************************************************************************

    Private Sub OptionsSet()
        '---------- Farbgebung erledigt Herr Color!

        '---------- Fensteroptionen setzen:
        gWinOpt.SetToFrm(Me)
    End Sub

    ''' <summary>
    ''' Counterpart of OptionsSet: OptionsSet copies the window options to the form in CallShow, and
    ''' OptionsGet reads them back just before the form is hidden.
    ''' </summary>
    Private Sub OptionsGet()
        '---------- Farbgebung übernimmt ja gUser...

        '---------- Fensteroptionen holen:
        gWinOpt.GetFromFrm(Me)
    End Sub

    '*****************************************************************************************
    '   Verwaltung der ListView-Farben einstellen
    '*****************************************************************************************

    Private Sub lvwColors_DrawColumnHeader(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DrawListViewColumnHeaderEventArgs) Handles lvwColors.DrawColumnHeader
        ' Only the cells are drawn by hand; headers keep the standard look.
        e.DrawDefault = True
    End Sub

    ''' <summary>
    ''' Turning off default item drawing leaves each cell to lvwColors_DrawSubItem.
    ''' </summary>
    Private Sub lvwColors_DrawItem(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DrawListViewItemEventArgs) Handles lvwColors.DrawItem
        '----------- wir zeichnen alles selbst

        e.DrawDefault = False
    End Sub

    ''' <summary>
    ''' Paints the colour swatch columns and shades the name cell. intColType is the index of the
    ''' trailing swatch column: 4 with RGB and HSB shown (five columns), 3 with one of them (four
    ''' columns). With neither shown it is -2, which no column index matches, so only column 0 is
    ''' painted.
    ''' </summary>
    Private Sub lvwColors_DrawSubItem(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DrawListViewSubItemEventArgs) Handles lvwColors.DrawSubItem
        Dim i As Integer
        Dim intColType As Integer
        Dim sbrBrush As SolidBrush

        Dim eintColorType As clsColors.menuType

        i = e.ItemIndex
        If i < 0 Or i >= mintNItem Then Exit Sub

        '--- Farbe:
        eintColorType = meintColorOfItem(i)

        '--- Farb-Spalte herausfinden:
        If mblnShowingRGB And mblnShowingHSB Then
            '--- alle 5 Spalten:
            intColType = 4
        ElseIf mblnShowingRGB Or mblnShowingHSB Then
            '--- einfacher Style:
            intColType = 3
        Else
            '--- keine RGB-Spalte:
            intColType = -2
        End If

        'Farbspaltenobjekt der i-ten Zeile besorgen:
        Select Case e.ColumnIndex
            Case 0, intColType
                '------ komplett einfärben:
                'Farbgebung aus Palette anfordern:
                sbrBrush = New SolidBrush(gColors(eintColorType))
                'lassen Füllung einfärben:
                e.Graphics.FillRectangle(sbrBrush, e.Bounds)
                sbrBrush.Dispose()

                e.DrawDefault = False

            Case 1
                '------- Name etwas anders färben, wenn ähnliche Farbwerte:

                'Farbe aus Sortierung soll beachtet werden?:
                If BlnOfChk(chkSortByHue) Then
                    'Prüfen auf fast gleiche Farben der Sortierung:
                    If i > 0 Then
                        ' With hue sorting, the name cell is shaded only on the first row of a run
                        ' of equal colours. For example, rows showing colours A, A, B give shaded,
                        ' default, shaded. Row 0 has no previous row and always goes on to the
                        ' selection check.
                        If clsColors.RGBIsEqual(gColors(eintColorType), gColors(meintColorOfItem(i - 1))) Then
                            'Namen nur mit Windows-Selektion einfärben??????
                            e.DrawDefault = True
                            Exit Sub
                        End If
                    End If

                Else
                    'Prüfen auf gleiche Dominant-Farbe bei Sortierung:
                    If i > 0 Then
                        ' Without hue sorting, a run is defined by equal category instead of equal
                        ' RGB values.
                        If gColors.Category(eintColorType) = gColors.Category(meintColorOfItem(i - 1)) Then
                            'Namen nur mit Windows-Selektion einfärben??????
                            e.DrawDefault = True
                            Exit Sub
                        End If
                    End If
                End If
                'nicht als gleich komplett eingefärbt:

                'andere Farbgebung abschalten (Windows-Markierung muss sichtbar bleiben!) ('Me.')
                If lvwColors.SelectedIndices.Contains(e.ItemIndex) Then
                    'Namen nur mit Windows-Selektion einfärben??????
                    e.DrawDefault = True
                    ' Selected rows keep default drawing so the Windows selection highlight stays
                    ' visible.
                    Exit Sub
                End If

                'Farbgebung aus Palette anfordern:
                sbrBrush = New SolidBrush(clsColors.ColTransition(gColors(clsColors.menuType.SystemWindow), _
                    gColors(clsColors.menuType.SystemWindowText), 0.2!))
                'lassen Füllung einfärben:
                e.Graphics.FillRectangle(sbrBrush, e.Bounds)
                sbrBrush.Dispose()

                ' Shaded background is 20% of the way from window colour to window-text colour;
                ' the text is then drawn on top of it.
                e.DrawText(TextFormatFlags.NoPadding)  '('Alignment')

                e.DrawDefault = False

            Case Else
                '------- Farbspalten:
                e.DrawDefault = True

        End Select


    End Sub

    ''' <summary>
    ''' Does nothing during initialization or while mblnChangingLvwColors is set. Otherwise it
    ''' switches to the example tab, enables editing only for exactly one selected row and transfer
    ''' for at least one. When automatic examples are on, it moves the picture combo to the example
    ''' that fits the colour.
    ''' </summary>
    Private Sub lvwColors_ItemSelectionChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.ListViewItemSelectionChangedEventArgs) Handles lvwColors.ItemSelectionChanged
        Dim intI As Integer
        Dim eintCurExample As menuExample
        Dim eintNewExample As menuExample

        If Not mblnInitializeDone Or mblnChangingLvwColors Then Exit Sub

        '------ Reiter-Umstellung?:
        If tabColors.SelectedTab IsNot tpgExample Then tabColors.SelectedTab = tpgExample

        'Farbänderung zulässig?:
        intI = lvwColors.SelectedIndices.Count
        cmdChangeColor.Enabled = intI = 1
        cmdTransferToSelection.Enabled = intI > 0

        'automatische Zuordnung einer Figur?:
        If BlnOfChk(chkAutoExample) And intI = 1 Then
            '---- passendes Example der Farbe besorgen:
            eintNewExample = ExampleOfColor(CurColorType())

            ' A colour with no example resets the combo to its first entry, which CurExample maps
            ' to menuExample.None.
            If eintNewExample = menuExample.None Then
                '---- kein Figuren-Beispiel erlaubt: None zulassen:
                If cboPicExample.SelectedIndex <> 0 Then SetCbo(Me.cboPicExample, 0)

            Else
                eintCurExample = CurExample()
                'Umschalten nur, wenn in Beispiele-Farbbalken existent und gewünscht (falls schon ausgewählt,
                'nicht auf andere Farbe schalten!):
                If eintNewExample <> eintCurExample Then
                    'aktuelles unterstütztes Beispiel?:
                    Select Case eintNewExample
                        ' Does not jump to the square crossword when any crossword or word-search
                        ' field is already shown, so the user's choice of a similar field is kept.
                        Case menuExample.CrossField4
                            Select Case eintCurExample
                                Case menuExample.CrossField4, _
                                    menuExample.CrossField6, _
                                    menuExample.CrossField8, _
                                    menuExample.SearchField4, _
                                    menuExample.SearchField6, _
                                    menuExample.SearchField8
                                    'ähnlich: Nicht gleich umschalten auf das Spezialfeld, wenn aktuelles Feld ähnlich:
                                    Exit Sub
                            End Select

                        ' Likewise, switching between the error diagram and the time diagram is
                        ' skipped when one of them is already shown.
                        Case menuExample.EvalDiaMis, _
                            menuExample.EvalDiaTime
                            Select Case eintCurExample
                                Case menuExample.EvalDiaMis, _
                                    menuExample.EvalDiaTime
                                    'auch ähnlich: Nicht gleich umschalten auf das ähnliche Diagramm:
                                    Exit Sub
                            End Select
                    End Select

                    ' The combo index is used directly as the enum value, so the order of the
                    ' entries in cboPicExample must match menuExample. CurExample relies on the
                    ' same match.
                    If cboPicExample.SelectedIndex <> eintNewExample Then SetCbo(Me.cboPicExample, eintNewExample)
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Column widths are recalculated on each layout after initialization, as long as columns
    ''' exist.
    ''' </summary>
    Private Sub lvwColors_Layout(ByVal sender As Object, ByVal e As System.Windows.Forms.LayoutEventArgs) Handles lvwColors.Layout
        If mblnInitializeDone Then
            If lvwColors.Columns.Count <> 0 Then
                RefreshLvwColumns(True)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Returns None unless exactly one row within range is selected.
    ''' </summary>
    Private Function CurColorType() As clsColors.menuType
        Dim lngI As Integer

        '---- Color-Type des aktuell selektierten Items zurückgeben:
        If lvwColors.SelectedIndices.Count <> 1 Then
            CurColorType = clsColors.menuType.None
        Else
            lngI = lvwColors.SelectedIndices(0)
            If lngI < 0 Or lngI >= mintNItem Then
                CurColorType = clsColors.menuType.None
            Else
                CurColorType = meintColorOfItem(lngI)
            End If
        End If
    End Function

    ''' <summary>
    ''' A right click on the list acts like the change-colour button, which then applies only when
    ''' exactly one row is selected.
    ''' </summary>
    Private Sub lvwColors_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lvwColors.MouseClick
        If e.Button = Windows.Forms.MouseButtons.Right Then
            'wie Farbe verändern:
            Call cmdChangeColor_Click(cmdChangeColor, New System.EventArgs())
        End If
    End Sub

    ''' <summary>
    ''' The list runs in virtual mode; rows are built on request by ListItem, and out-of-range
    ''' indexes leave e.Item unassigned.
    ''' </summary>
    Private Sub lvwColors_RetrieveVirtualItem(ByVal sender As Object, ByVal e As System.Windows.Forms.RetrieveVirtualItemEventArgs) Handles lvwColors.RetrieveVirtualItem
        'Daten des darzustellenden Items besorgen:
        Dim lvi As ListViewItem

        lvi = Me.ListItem(e.ItemIndex)
        If lvi IsNot Nothing Then
            e.Item = lvi
        End If
    End Sub

    ''' <summary>
    ''' Builds the row for one list index from the current gColors value. The blank first and last
    ''' cells are the swatch columns painted in DrawSubItem, so the cell layout must match
    ''' intColType there.
    ''' </summary>
    Private Function ListItem(ByVal vintIItem As Integer) As ListViewItem
        'erstellt veränderte Item:
        Dim strBuffer As String

        Dim strRGB As String
        Dim strHSB As String
        Dim strName As String
        Dim udtColor As System.Drawing.Color

        Dim eintColorType As clsColors.menuType


        '---- gültige Item:
        If vintIItem < 0 Or vintIItem >= mintNItem Then Return Nothing

        strBuffer = ""

        eintColorType = meintColorOfItem(vintIItem)

        'neue Erstellung:
        udtColor = gColors(eintColorType)
        strName = gColors.Name(eintColorType)

        'RGB-Text:
        strRGB = Tx("~1, ~2, ~3", Me.Format(udtColor.R), Me.Format(udtColor.G), Me.Format(udtColor.B))

        'HSB-Text ( ' Hue (Farbton), Saturation (Sättigung) Brightness (Helligkeit)' ):
        strHSB = Tx("~1, ~2, ~3", Me.Format(CInt(udtColor.GetHue() / 360 * 240)), Me.Format(CInt(udtColor.GetSaturation() * 240)), Me.Format(CInt(udtColor.GetBrightness() * 240)))

        If mblnShowingRGB And mblnShowingHSB Then
            Return New ListViewItem({strBuffer, strName, strRGB, strHSB, strBuffer})
        ElseIf mblnShowingRGB Then
            Return New ListViewItem({strBuffer, strName, strRGB, strBuffer})
        ElseIf mblnShowingHSB Then
            Return New ListViewItem({strBuffer, strName, strHSB, strBuffer})
        Else
            Return New ListViewItem({strBuffer, strName})
        End If
    End Function

    ''' <summary>
    ''' Pads numbers with leading spaces so that values of different lengths line up: four spaces
    ''' below 10, two below 100, none from 100 up; e.g. 5 becomes "    5" and 42 becomes "  42".
    ''' </summary>
    Private Function Format(ByVal vintNum As Integer) As String
        If vintNum < 10 Then
            Return "    " & DataStr(vintNum)
        ElseIf vintNum < 100 Then
            Return "  " & DataStr(vintNum)
        Else
            Return DataStr(vintNum)
        End If
    End Function

    Private Sub cmdChangeColor_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdChangeColor.Click
        Dim eintColorTypeAharray As clsColors.menuType
        Dim intIItemCurColor As Integer
        Dim intIItemMin As Integer
        Dim intIItemMax As Integer
        Dim eintItemIsSelected As clsColors.menuType
        Dim intTypeAH As Integer
        Dim udtDAHColor As System.Drawing.Color
        Dim intLoop As Integer
        Dim intAHItem As Integer


        ' An empty list means no category is selected, so the user is sent to the category tab
        ' instead.
        If lvwColors.Items.Count = 0 Then
            tabColors.SelectedTab = tpgCategory
            Call SecureSetFocus(Me.lstCategory)
            Call MsgBoxWithProgramTitle(Ty("Bitte wählen Sie ein oder mehrere Kategorien aus, deren Farben Sie bearbeiten möchten!§06349§"), MsgBoxStyle.OkOnly)
            Exit Sub
        End If

        If lvwColors.SelectedIndices.Count <> 1 Then Exit Sub

        intIItemCurColor = lvwColors.SelectedIndices(0)
        If intIItemCurColor < 0 Or intIItemCurColor >= mintNItem Then Exit Sub
        eintItemIsSelected = meintColorOfItem(intIItemCurColor)

        '---- Setup:
        With gfrmFrame.dlgColor
            .AllowFullOpen = True
            .AnyColor = True
            .Color = gColors(eintItemIsSelected)
            .FullOpen = True
            .SolidColorOnly = False
        End With

        'Farbe ändern/aufrufen:
        If gfrmFrame.dlgColor.ShowDialog() = Windows.Forms.DialogResult.OK Then
            '---- Änderung vornehmen und bisherige Farbe speichern:
            '--- UNDO:
            AddUndo(eintItemIsSelected, gColors(eintItemIsSelected), gfrmFrame.dlgColor.Color, True)
            ' The undo entry is recorded with the old gColors value before that value is
            ' overwritten.
            gColors(eintItemIsSelected) = gfrmFrame.dlgColor.Color

            intIItemMin = intIItemCurColor
            intIItemMax = intIItemCurColor

            '---- 04.07.2007: Optional zusätzliche Änderung anderer identischer Farben herbeiführen:
            If BlnOfChk(chkChangeIdenticalColors) Then
                'ein Vorsicht, dass nicht die neue Farbe zugeordnet wird (ist eigentlich in folgender
                'IF-Bedingung schon drin, aber Doppelnmoppeln sind gefährlich):
                intTypeAH = eintItemIsSelected
                udtDAHColor = mColorsPref(eintItemIsSelected)
                ' Looks for other colour types whose value in mColorsPref equals the edited type's
                ' value there, skipping the edited type itself. Because mColorsPref is not the
                ' object just changed, the new colour cannot cause extra matches.
                For intLoop = 1 To 299
                    If intLoop <> intTypeAH Then
                        If clsColors.RGBIsEqual(udtDAHColor, mColorsPref(intLoop)) Then
                            eintColorTypeAharray = CType(intLoop, clsColors.menuType)

                            'UNDO:
                            AddUndo(eintColorTypeAharray, gColors(eintColorTypeAharray), gfrmFrame.dlgColor.Color, False)
                            gColors(eintColorTypeAharray) = gfrmFrame.dlgColor.Color

                            '---- Bereich progressiv ausdehnen:
                            intAHItem = mintItemOfColor(intLoop)
                            If intAHItem >= 0 Then
                                intIItemMin = MinInt(intIItemMin, intAHItem)
                                intIItemMax = MaxInt(intIItemMax, intAHItem)
                            End If
                        End If
                    End If
                Next intLoop
            End If

            'Anzeigebereich aktualisieren:
            lvwColors.RedrawItems(intIItemMin, intIItemMax, False)

            '---- Beispieldarstellung angleichen:
            Call Me.RefreshExample()
        End If
    End Sub

    ''' <summary>
    ''' Returns None when nothing is selected; otherwise the combo index cast to menuExample.
    ''' </summary>
    Private Function CurExample() As menuExample
        If cboPicExample.SelectedIndex < 0 Then
            CurExample = menuExample.None
        Else
            CurExample = CType(cboPicExample.SelectedIndex, menuExample)
        End If
    End Function

    ''' <summary>
    ''' Gives a repeatable progress value for each task: Rnd with a negative argument reseeds the
    ''' generator, so the same task number always yields the same number in [0, 1). For task 40 the
    ''' limits are 40/120 ≈ 0.33 and 40/80 = 0.5, giving 0, 50 or 100. From task 120 on the first
    ''' limit reaches 1, so the result is always 0. Task 0 always gives 100.
    ''' </summary>
    Friend Function ExamProgress(ByVal vintITask As Integer) As Integer
        Dim sngRND As Single

        '---- 28.05.2007: Ausgewogen festlegen!
        sngRND = Rnd(-vintITask)

        If sngRND < CSng(vintITask / 120) Then
            Return 0
        ElseIf sngRND < CSng(vintITask / 80) Then
            Return 50
        Else
            Return 100
        End If
    End Function

End Class
