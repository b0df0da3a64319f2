' Lets the user list, add and delete extra category fields on the vocabulary table of the file
' object in mVF, and saves each change at once. CallShow must run first: it stores mAct and mVF,
' which every later handler uses, and fills lvwTables from the table's columns. cmdAdd_Click
' validates the name and type, then creates the category through mVF.NewTable; cmdDelete_Click
' removes one through mVF.DeleteTable. Each of these saves the file and its options. The OK
' button, Escape and a user close all end in cmdOK_Click, which recalculates the field types,
' saves and closes. mblnInitializeDone stops the control event handlers from acting while the
' constructor is still setting up controls.
Option Strict On
Option Explicit On

Friend Class frmDBTables

	''' <summary>
	''' Form identifier passed to the shared helpers for captions, colors, sizing, activation and
	''' the surrounding frame.
	''' </summary>
	Private Const meintForm As modForms.genuForm = modForms.genuForm.DBTables
	''' <summary>
	''' Stays False during construction unless modMain.EarlyInitializeDone is set. While False, the
	''' change handlers return early and the sizing helpers receive False.
	''' </summary>
	Private mblnInitializeDone As Boolean

	''' <summary>
	''' The name and type columns split the usable list width 40/60; the two fractions add up to
	''' 1.0.
	''' </summary>
	Private Const msngLVW_TABLES_COL_NAME_WIDTH As Single = 0.4!
	Private Const msngLVW_TABLES_COL_TYPE_WIDTH As Single = 0.6!
	''' <summary>
	''' Declared Single but compared with the Integer column count. Layout is skipped until both
	''' columns have been added in the constructor.
	''' </summary>
	Private Const mintLVW_TABLES_COLUMN_COUNT As Single = 2

	Private mAct As clsAct
	Private mVF As clsVF
	''' <summary>
	''' The ten translated category captions, split on "#". cboName_TextChanged reads them by fixed
	''' index, so their order must match the caption string in the constructor.
	''' </summary>
	Private mstrTableCapt() As String
	Private Const mstrFT_INFO_START As String = "  ("

    Public Sub New()
        MyBase.New()

        'Dieser Aufruf ist für den Windows Form-Designer erforderlich.
        InitializeComponent()
		clsMonoProblem.InitializeComponent2(Me)
		
		'Fügen Sie alle Initialisierungen nach dem InitializeComponent()-Aufruf ein.
        mblnInitializeDone = modMain.EarlyInitializeDone

        'Alle Beschriftungen und Tooltip-Texte einstellen...
        modMain.Ty(Me, ToolTip1, meintForm, modMain.Ty("Zusatzkategorien erstellen / löschen§00810§"), clsUserInterface.menuResolveMode.FirstTime)
        With lblInfo
            .Text = modMain.Ty("Info: Zusatzkategorien geben Anwendern Ihrer V+datei die Möglichkeit, V+einträge nach bestimmten Kriterien auszuwählen - z.B. nach Wortart, Lektionsnummer, Schwierigkeitsgrad usw.§00811§") & " "
            .Text &= modMain.Ty("In einer eigenen Tabelle listen Sie die verschiedenen Lektionsnamen, Wortarten usw. auf und verknüpfen dann jeden V+eintrag mit einem oder mehreren Elementen der Tabelle.§00812§")
        End With
        cmdAdd.Text = modMain.Ty("&Hinzufügen§08260§") & " ->"

        'Farben und Anzeigenschriftarten einstellen...
        modMain.gColors.NewColors(Me, meintForm, clsColors.menuResolveMode.FirstTime)

        'Felder initialisieren und füllen...
        modCommonControl.CboFill(cboType, modMain.Ty("Eindeutige Zuordnung#Zahlenbereich#Textbereich#Stichwortliste§00813§"), -2)
        Dim strTableCapt As String = modMain.Ty("Kapitel#Lektion{{unit}}#Wortart#Wortschatz#Stichwort#Seitenzahl#Häufigkeit#Schwierigkeit#Thema#Bearbeiter§00814§")
        ' If a translation yields fewer than ten parts, the fixed indexes in cboName_TextChanged
        ' go out of range; the Try there catches that exception.
        mstrTableCapt = Split(strTableCapt, "#")
        modCommonControl.CboFill(cboName, strTableCapt, -2)
        With lvwTables.Columns
            .Add(modMain.Ty("Name§09447§"))
            .Add(modMain.Ty("Typ§09448§"))
        End With

        'Spaltenbreiten einstellen...
        Call lvwTables_Layout(Nothing, Nothing)

        'Initialisierung ist fertig:
        mblnInitializeDone = True
    End Sub

    ''' <summary>
    ''' Must be called before the form is shown. It replaces the list contents on each call, so
    ''' calling it again does not duplicate rows.
    ''' </summary>
    Friend Sub CallShow(ByVal vAct As clsAct)
        mAct = vAct
        mVF = vAct.mVF

        'Zusatzkategoriefelder in Listview anzeigen...
        Dim vocFld As DataColumn = CType(Nothing, DataColumn)
        Dim intFldTyp As modMain.genuFT
        lvwTables.Items.Clear()
        ' Only the four category field types are listed. SelRef columns are shown under the table
        ' name that clsVF.TableOfIDRefColumn derives from the column name. The other three types
        ' are shown only when a table of the same name exists.
        For Each vocFld In mVF.mdtabVoc.Columns
            intFldTyp = mVF.GetFieldType(vocFld)
            Select Case intFldTyp
                Case genuFT.SelRef
                    ' ListAddItem ignores an empty name, so a SelRef column whose derived table
                    ' name is empty produces no row.
                    Call ListAddItem(clsVF.TableOfIDRefColumn(vocFld.ColumnName), intFldTyp)
                Case genuFT.SelNum, genuFT.SelText, genuFT.SelAttr
                    If mVF.TableExists(vocFld.ColumnName) Then
                        Call ListAddItem(vocFld.ColumnName, intFldTyp)
                    End If
            End Select
        Next vocFld

        'Steuerelemente auffrischen...
        ShowControls()
        ' Clearing the text raises cboName_TextChanged, which hides cmdAdd because initialization
        ' is already done.
        cboName.Text = ""
        ' Index -1 means no type is chosen: the description caption is hidden, and cmdAdd_Click
        ' would ask for a type.
        SetCbo(cboType, -1)

        'Dialog zeigen...
        gfrmFrame.ShowWithCmdGen(Me, meintForm)

    End Sub

	Public Shadows Property Size() As System.Drawing.Size
		Get
			Return MyBase.Size
		End Get
		Set(ByVal Value As System.Drawing.Size)
			' The helper is called before the base size changes, receiving the initialization flag
			' and the form identifier.
			Call SetAutoScaleModeOfSize(Me, Value, mblnInitializeDone, meintForm, False)
			MyBase.Size = Value
		End Set
	End Property

	Public Shadows Property ClientSize() As System.Drawing.Size
		Get
			Return MyBase.ClientSize
		End Get
		Set(ByVal Value As System.Drawing.Size)
			' Same ordering as Size: the helper runs before the base client size is assigned.
			Call SetAutoScaleModeOfClientSize(Me, Value, mblnInitializeDone, meintForm, False)
			MyBase.ClientSize = Value
		End Set
    End Property

    Private Sub Form_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        BTFActivated(Me, meintForm)
    End Sub

    Private Sub Form_Shown(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Shown
        BTFShown(Me, meintForm)

        'Steuerelemente auffrischen...
        Call MousePointerDefault()

        'Kontextabhängige Hilfe zeigen...
        gHelp.SetTopic(Me, gUser, gWinOpt, Nothing, modMain.genuVersion.V1, clsSystems.menuType.Learn)

        'ersten Wert als Vorauswahl anzeigen und Cursor setzen...
        Call SecureSetFocus(cboName)

    End Sub

    Private Sub frmDBTables_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' A close started by the user is routed through cmdOK_Click, so fields are recalculated
        ' and saved exactly as with the OK button. The original close event is cancelled because
        ' cmdOK_Click closes the form itself.
        If UserIsClosing(Me, e) Then
            Call cmdOK_Click(cmdOK, New System.EventArgs)
            e.Cancel = True
        End If
    End Sub

	Private Sub Form_HelpButtonClicked(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.HelpButtonClicked
		'Kontextabhängige Hilfe zeigen...
		gHelp.ShowHint(False, gWinOpt)
		e.Cancel = True
	End Sub

    Private Sub frmDBTables_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        'Bei ESC Dialog schließen (ohne Bestätigung)...
        If e.KeyChar = ChrW(Keys.Escape) Then
            ' Escape does not discard anything: it runs the same save-and-close path as OK.
            Call cmdOK_Click(cmdOK, New System.EventArgs)
            e.Handled = True
        End If
    End Sub

	''' <summary>
	''' Builds a two-column row: the category name, then a translated label for its type. The labels
	''' use the same wording as the cboType entries.
	''' </summary>
	Private Sub ListAddItem(ByVal vstrItemName As String, ByVal veintFieldType As modMain.genuFT)
		'Eintragsobjekt anlegen...
		Dim objListViewItem As System.Windows.Forms.ListViewItem

		If String.IsNullOrEmpty(vstrItemName) Then Exit Sub

		Dim vLviItemText(1) As String

		'Name und Typ herausfinden...
		vLviItemText(0) = vstrItemName
		Select Case veintFieldType
			Case modMain.genuFT.SelRef
				vLviItemText(1) = modMain.Ty("Eindeutige Zuordnung§00815§")
			Case modMain.genuFT.SelNum
				vLviItemText(1) = modMain.Ty("Zahlenbereich§00816§")
			Case modMain.genuFT.SelText
				vLviItemText(1) = modMain.Ty("Textbereich§00817§")
			Case modMain.genuFT.SelAttr
				vLviItemText(1) = modMain.Ty("Stichwortliste§00818§")
			Case Else
                ' Any other field type is reported, yet still gets a row with an empty type
                ' column.
                UnexpectedCase("")
				vLviItemText(1) = ""
		End Select

		'Eintrag ins ListView hinzufügen...
		objListViewItem = New System.Windows.Forms.ListViewItem(vLviItemText)
		lvwTables.Items.Add(objListViewItem)

	End Sub

	Private Sub lvwTables_Layout(ByVal sender As Object, ByVal e As System.Windows.Forms.LayoutEventArgs) Handles lvwTables.Layout
		Dim intRestWidth As Integer

		'Spaltenbreiten justieren...
		If lvwTables.Columns.Count < mintLVW_TABLES_COLUMN_COUNT Then Exit Sub
		' Example: if the client width is 302 and Pix(2) returns 2, the usable width is 300,
		' giving columns of 120 and 180.
		intRestWidth = lvwTables.ClientSize.Width - Pix(2)
		lvwTables.Columns(0).Width = CInt(intRestWidth * msngLVW_TABLES_COL_NAME_WIDTH)
		lvwTables.Columns(1).Width = CInt(intRestWidth * msngLVW_TABLES_COL_TYPE_WIDTH)

	End Sub

	Private Sub lvwTables_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lvwTables.SelectedIndexChanged
        'Exceptions abfangen...
		If Not mblnInitializeDone Then Exit Sub

		'Steuerelemente auffrischen...
        Call ShowControls()
    End Sub

    Private Sub ShowControls()
        'Befehlsschaltflächen anzeigen/verstecken...
        cmdDelete.Visible = (LvwSelectedIndex(lvwTables) >= 0)
    End Sub

    Private Sub cboName_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboName.TextChanged
        'Exceptions abfangen...
        If Not mblnInitializeDone Then Exit Sub

        'Hinzufügen-Schaltfläche...
        cmdAdd.Visible = (Len(cboName.Text) > 0)

        'Typ vorauswählen...
        Try
            ' The type is preselected only when the text exactly matches one of the suggested
            ' captions. A freely typed name leaves the current cboType choice unchanged.
            Select Case cboName.Text
                Case mstrTableCapt(0), mstrTableCapt(1), mstrTableCapt(3), mstrTableCapt(7), mstrTableCapt(8) '(Kapitel), Lektion(en), Wortschatz, Schwierigkeit, Thema
                    SetCbo(cboType, 0) 'Eindeutige Zuordnung
                Case mstrTableCapt(5), mstrTableCapt(6) 'Seitenzahl, Häufigkeit
                    SetCbo(cboType, 1) 'Zahlenbereich
                Case mstrTableCapt(2), mstrTableCapt(4), mstrTableCapt(9) 'Wortart, Stichwort,Bearbeiter
                    SetCbo(cboType, 3) 'Stichwortliste
            End Select
        Catch ex As Exception
            'kein Fehler...
        End Try
    End Sub

    ''' <summary>
    ''' Picking a list entry reuses the text-change logic, so the type preselection also happens on
    ''' selection.
    ''' </summary>
    Private Sub cboName_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboName.SelectedIndexChanged
        If Not mblnInitializeDone Then Exit Sub
        cboName_TextChanged(cboName, New System.EventArgs)
    End Sub

    Private Sub cboName_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboName.Enter
        'Ganzen Text markieren...
        cboName.SelectionStart = 0
        cboName.SelectionLength = Len(cboName.Text)
    End Sub

    ''' <summary>
    ''' Filters typed characters only: Enter and Backspace always pass. Any other character is
    ''' lowercased and must occur in the translated allowed-character string, otherwise it is
    ''' swallowed. The full name is checked later by clsVF.CatNameAllowed.
    ''' </summary>
    Private Sub cboName_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cboName.KeyPress
        'Standardtasten immer okay...
        If e.KeyChar = Chr(13) Or e.KeyChar = Chr(8) Then Exit Sub

        'Ungültige Zeichen ablehnen...
        If InStr(Ty("abcdefghijklmnopqrstuvwxyzäöüß0123456789_§00829§"), LCase(e.KeyChar)) = 0 Then
            e.Handled = True
        End If
    End Sub

	Private Sub cboType_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboType.SelectedIndexChanged
        'Exceptions abfangen...
		If Not mblnInitializeDone Then Exit Sub

		'Beschreibung des ausgewählten Tabellentyps beschaffen
        Dim strDesc As String
        ' Indexes follow the order of the list filled in the constructor. The Case Else branch
        ' covers -1 (nothing selected).
        Select Case cboType.SelectedIndex
            Case 0
                strDesc = modMain.Ty("Dieser Typ eignet sich vor allem, um V+einträge nach Kapiteln bzw. Lektionen{{units}} zu ordnen.§00830§") & " "
                strDesc &= modMain.Ty("Sie können jeden V+eintrag jedoch nur einem einzigen Element (z.B. einem Kapitel) zuordnen.§00831§") & " "
                strDesc &= modMain.Ty("(Um einen V+eintrag gleichzeitig mehreren Elementen zuzuordnen, wählen Sie bitte den Typ 'Stichwortliste'!)§00832§")
            Case 1
                strDesc = modMain.Ty("Dieser Typ eignet sich, wenn Sie zu jedem V+eintrag einen präzisen Zahlenwert eingeben möchten (z.B. die Seitenzahl eines Buches oder eine Häufigkeitsangabe) und diese Zahlenwerte anschließend bereichsweise zusammenfassen möchten (z.B. 'Seite 15-30' oder '100-199 Vorkommen bei Shakespeare').§00833§")
            Case 2
                strDesc = modMain.Ty("Dieser Typ eignet sich, wenn Sie zu jedem V+eintrag einen präzisen Textwert eingeben möchten (z.B. die ersten zwei Buchstaben des Hauptstichwortes) und diese Textwerte anschließend bereichsweise zusammenfassen möchten (z.B. 'Aa - Bz' oder 'Sc - St').§00834§")
            Case 3
                strDesc = modMain.Ty("Dieser Typ eignet sich, wenn Sie jeden V+eintrag einem oder mehreren Stichwörtern zuordnen möchten (z.B. wenn Sie den V+eintrag 'Klarinette' gleichzeitig unter den Stichwörtern 'Musik' und 'Hobby' verzeichnen möchten).§00835§") & " "
                strDesc &= modMain.Ty("Bei der V+auswahl taucht derselbe V+eintrag dann gleichzeitig unter mehreren Stichwörtern auf.§00836§")
            Case Else
                'kein Typ ausgewählt:
                strDesc = ""
        End Select

        'Sofern der Typ einen Beschreibungstext hat, soll er auch angezeigt werden...
        lblDescription.Text = strDesc
        ' The description caption label is shown only when the chosen type has a description text.
        lblDescriptionCapt.Visible = (CStr(strDesc) <> "")

    End Sub

    ''' <summary>
    ''' Checks run in this order, each one showing a message and returning before anything is
    ''' changed: a type is chosen, a name is entered, the name is allowed for that type, and the
    ''' name is not already in use. After that the visibility is chosen, then the category is
    ''' created and saved.
    ''' </summary>
    Private Sub cmdAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAdd.Click
        'Kategoriefeld erstellen...
        Dim vocFld As DataColumn
        Dim enumVisibl, enumVisib2 As clsVF.menuCatVis
        Dim enumFldTyp As modMain.genuFT

        'Typ herausfinden...
        Select Case cboType.SelectedIndex
            Case 0
                enumFldTyp = modMain.genuFT.SelRef
            Case 1
                enumFldTyp = modMain.genuFT.SelNum
            Case 2
                enumFldTyp = modMain.genuFT.SelText
            Case 3
                enumFldTyp = modMain.genuFT.SelAttr
            Case Else
                MsgBoxWithProgramTitle(modMain.Ty("Bitte geben Sie ein, welchen Typ diese Kategorie haben soll!§00837§"), MsgBoxStyle.OkOnly)
                SecureSetFocus(cboType)
                Exit Sub
        End Select

        'Tabellenname aufräumen und prüfen...
        If cboName.Text = "" Then
            MsgBoxWithProgramTitle(modMain.Ty("Bitte geben Sie einen Namen für die Kategorie ein!§00838§"), MsgBoxStyle.OkOnly)
            SecureSetFocus(cboName)
            Exit Sub
        End If

        'Name ungültig?
        Dim strErrMsg As String = ""
        ' CatNameAllowed fills strErrMsg with the message shown to the user when it rejects the
        ' name.
        If Not clsVF.CatNameAllowed(cboName.Text, enumFldTyp, strErrMsg) Then
            MsgBoxWithProgramTitle(strErrMsg, MsgBoxStyle.OkOnly)
            SecureSetFocus(cboName)
            Exit Sub
        End If

        'Tabelle schon vorhanden?
        For Each vocFld In mVF.mdtabVoc.Columns
            ' Both forms are compared because a SelRef category is stored under its IDRefColumn
            ' name rather than the plain name. Or evaluates both comparisons, which is harmless
            ' here.
            If vocFld.ColumnName = cboName.Text _
                    Or vocFld.ColumnName = clsVF.IDRefColumn(cboName.Text) Then
                MsgBoxWithProgramTitle(modMain.Ty("Es gibt bereits eine Kategorie, die so heißt!§00839§"), MsgBoxStyle.OkOnly)
                SecureSetFocus(cboName)
                Exit Sub
            End If
        Next vocFld

        'Sichtbarkeit bestimmen...
        If BlnOfChk(chkShowNow) Then
            enumVisib2 = clsVF.menuCatVis.Show
        Else
            enumVisib2 = clsVF.menuCatVis.MayShow
        End If
        ' By default the question preselects No (DefaultButton2). When the file has no
        ' chapter-directory setting and the options have none either, or only a short standard
        ' "[*Group-" setting, buttsDefault becomes OkOnly. OkOnly is zero, so the Or leaves
        ' YesNoCancel with Yes as the default. Example: "[*Group-12]" has length 11, and 11 - 1 -
        ' 7 = 3 < 5.
        If BlnOfChk(chkAllowChapDir) Then
            enumVisibl = clsVF.menuCatVis.MayShow
            Dim buttsDefault As MsgBoxStyle = MsgBoxStyle.DefaultButton2
            If CStr(mVF.mstrSetChapDir) = "" Then
                If CStr(mAct.mOpt.mstrSetChapDir) = "" Then
                    'Keine Aktion, wenn noch gar keine Navigationsspalte eingeblendet ist
                    buttsDefault = MsgBoxStyle.OkOnly
                ElseIf StrBeginsWith(mAct.mOpt.mstrSetChapDir, "[*Group-", True) And Len(mAct.mOpt.mstrSetChapDir) - "[".Length - "*Group-".Length < 5 Then
                    'Standardnavigationsspalten stehen bereit und müssen nicht verändert werden:
                    buttsDefault = MsgBoxStyle.OkOnly
                End If
            End If
            Select Case MsgBoxNormal(modMain.Ty("Möchten Sie, dass die V+datei bei der Kapitelauswahl nach dieser neuen Kategorie strukturiert wird?§00840§") & vbNewLine & vbNewLine & modMain.Ty("(Diese Einstellung kann jederzeit geändert werden, indem Sie oben in der Kapitelauswahl die 'Ebenen' des Inhaltsverzeichnisses einstellen.)§00841§"), MsgBoxStyle.YesNoCancel Or buttsDefault, modMain.Ty("Zusatzkategorie erstellen§00842§"))
                ' Yes also raises the visibility to Show. No keeps MayShow from above. Cancel
                ' aborts before anything has been created.
                Case MsgBoxResult.Yes
                    'Alles zurücksetzen (damit später die Standardnavigationsspalten generiert werden)
                    mAct.mOpt.mstrSetChapDir = ""
                    mVF.mstrSetChapDir = ""
                    enumVisibl = clsVF.menuCatVis.Show
                Case MsgBoxResult.Cancel
                    Exit Sub 'kein Fehler
            End Select
        Else
            enumVisibl = clsVF.menuCatVis.Hide
        End If

        'Datenbank aktualisieren...
        Call MousePointerHourglass()
        ' The table is created first and saved together with the options; the list row is added
        ' only after both saves.
        Call mVF.NewTable(cboName.Text, enumFldTyp, enumVisibl, enumVisib2, True, mAct.mOpt)
        Call mAct.SaveVF(False)
        Call mAct.SaveVFOpt(False, True)

        Call ListAddItem(cboName.Text, enumFldTyp)

        'Steuerelemente auffrischen...
        Call ShowControls()
        Call MousePointerDefault()

    End Sub

	Private Sub cmdDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDelete.Click
        Dim intItemIdx As Integer = LvwSelectedIndex(lvwTables)
        If intItemIdx < 0 Then Exit Sub

        'Tabellenname ermitteln
        Dim strTableName As String = lvwTables.Items(intItemIdx).SubItems(0).Text

        'Sicherheitsabfrage
        Dim strFullMessage As String = Tx(modMain.Ty("Sind Sie sicher, dass Sie die Kategorie ~1 und die zugehörige Spalte in der Haupttabelle löschen möchten?§00843§"), strTableName) & "" & vbNewLine & vbNewLine
        strFullMessage &= modMain.Ty("Dieser Vorgang kann nicht rückgängig gemacht werden!§00844§")
		' No is the default button, so pressing Enter keeps the category.
		If modMain.MsgBoxNormal(strFullMessage, MsgBoxStyle.YesNo Or MsgBoxStyle.DefaultButton2, modMain.Ty("Sicherheitsabfrage§00845§")) <> MsgBoxResult.Yes Then Exit Sub

        'Löschvorgang
        Call MousePointerHourglass()
        ' Deletion and both saves happen before the row is removed from the list, so the list is
        ' left unchanged if one of these calls throws.
        Call mVF.DeleteTable(strTableName, mAct.mOpt)
        Call mAct.SaveVF(False)
        Call mAct.SaveVFOpt(False, True)
		lvwTables.Items.RemoveAt(intItemIdx)

		'Steuerelemente auffrischen...
		Call MousePointerDefault()

    End Sub

	Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        Call MousePointerHourglass()

        'Feldtypen direkt berechnen, damit Feldnamen/-programmierung auch für alle sofort zugänglich ist:
        mVF.CalcVocFields()
        Call mAct.SaveVF(False)
        Call mAct.SaveVFOpt(False, True)

        'Dialog schließen...
        Call FormHide(Me, meintForm)
        Call FormClose(Me)

    End Sub
End Class
