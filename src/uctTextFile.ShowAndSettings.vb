' Configures the reading of entries from a text file, or the writing of entries to one, with one
' set of controls for both directions; gNotify.TextFile_mblnImport picks the direction each time.
' The constructor builds the lists that never change. CallShow then rebuilds everything that
' depends on the direction and on the current mAct: the combos, the field list for cboCont, the
' titles, which controls are visible and which tab pages exist. After that it shows the control.
' Settings pass through clsTextImportOpt or clsTextExportOpt, which copy values from the form
' (GetFromFrm), onto it (SetToFrm), and to or from files. ShowControls and ShowElements recompute
' visibility and layout from the current check and option states, and most event handlers call
' them only once mblnInitializeDone is True.
Option Strict On
Option Explicit On 

Imports VB = Microsoft.VisualBasic

Partial Friend Class uctTextFile
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Helper objects bound to txtNum and txtPreviewChar in New; they are Friend, so code outside
    ''' this file can reach them as well.
    ''' </summary>
    Friend mTxtNum As clsTxtNum
    Friend mTxtPreviewChar As clsTxtNum

    ''' <summary>
    ''' Created in New with a placeholder title; CallShow replaces Title on every call to match the
    ''' direction.
    ''' </summary>
    Friend mUctInfo As clsUctInfo

    ''' <summary>
    ''' One options object per direction. SaveSettings, LoadSettings and StandardLoadOrSet choose
    ''' between them by gNotify.TextFile_mblnImport, so only the object for the current direction is
    ''' copied to or from the form.
    ''' </summary>
    Private mTextExportOpt As New clsTextExportOpt
    Private mTextImportOpt As New clsTextImportOpt

    ''' <summary>
    ''' Fields offered for insertion through cboCont. CallShow clears and refills this on every
    ''' call, so it follows the current direction and the current mAct.
    ''' </summary>
    Private mFields As New clsTextFileFields

    ''' <summary>
    ''' Builds the parts of the control that are the same for import and export; everything that
    ''' depends on the direction is left to CallShow.
    ''' </summary>
    Public Sub New()

        InitializeComponent()

        ' Runs right after the designer code and before any control is configured.
        clsMonoProblem.InitializeComponent2(Me)

        mTxtNum = New clsTxtNum(txtNum, True, True, True, -1.0E+9F, 1.0E+9F, 1.0F, 10.0F, 1.0F, "", "", False, -1, False)
        mTxtPreviewChar = New clsTxtNum(txtPreviewChar, True, True, True, 100.0F, 1.0E+6F, 100.0F, 1000.0F, 1000.0F, "", "", False, -1, False)

        ' The handlers below return at once while this flag is False. During the rest of the
        ' constructor its value comes from modMain.EarlyInitializeDone; the last line of New sets
        ' it True.
        mblnInitializeDone = modMain.EarlyInitializeDone()

        ' The title passed here is temporary; CallShow overwrites mUctInfo.Title with the import
        ' or export title.
        mUctInfo = New clsUctInfo(Me, genuForm.TextFile, clsUctInfo.menuParentForm.OutputFrame, Ty("V+einträge als Textdatei speichern§07126§"), Nothing)

        Ty(Me, ToolTip1, genuForm.TextFile, clsUserInterface.menuResolveMode.FirstTime)

        ' Only the warning text is set here; CallShow and ShowControls decide when it is visible.
        lblWarning.Text = Ty("WARNUNG: Die Einstellung 'In bestehende V+einträge hineinschreiben' überschreibt bestehende V+einträge. Sie sollten diese Option nur wählen, wenn Sie ihre Funktionsweise genau kennen!§03385§")

        lblStyleImportInfo.Text = Ty("Bitte bestimmen Sie, welche Schriftstile für den importierten Text verwendet werden sollen und welche Stilmerkmale übereinstimmen müssen, damit ein Schriftstil zugeordnet werden kann:§09822§")
        lblStyleExportInfo.Text = Ty("Bitte bestimmen Sie, welche Stilmerkmale der Schriftstile in den exportierten Text übertragen werden sollen:§09823§")

        chkSepProtectedSpace.Text = modCommonVar.Tx("~1 ~2", Ty("Bei Unterstrichen nicht trennen:§09941§"), clsTextImport.SepProtectedCaption())

        ' The second argument of Add is the initial checked state. For import, Bold, Italic,
        ' Underline and StrikeOut start checked, while FontName, Size and Color start unchecked.
        With lstStyleImportProps.Items

            .Add(New clsTextFileStyProp(clsTextFileStyProp.menuType.FontName, Ty("Schriftart§09824§")), False)
            .Add(New clsTextFileStyProp(clsTextFileStyProp.menuType.Size, Ty("Schriftgröße§09825§")), False)
            .Add(New clsTextFileStyProp(clsTextFileStyProp.menuType.Bold, Ty("Fett§09826§")), True)
            .Add(New clsTextFileStyProp(clsTextFileStyProp.menuType.Italic, Ty("Kursiv§09827§")), True)
            .Add(New clsTextFileStyProp(clsTextFileStyProp.menuType.Underline, Ty("Unterstrichen§09828§")), True)
            .Add(New clsTextFileStyProp(clsTextFileStyProp.menuType.StrikeOut, Ty("Durchgestrichen§09829§")), True)
            .Add(New clsTextFileStyProp(clsTextFileStyProp.menuType.Color, Ty("Farbe§09830§")), False)

        End With

        ' For export, all seven style properties start checked.
        With lstStyleExportProps.Items

            .Add(New clsTextFileStyProp(clsTextFileStyProp.menuType.FontName, Ty("Schriftart§09831§")), True)
            .Add(New clsTextFileStyProp(clsTextFileStyProp.menuType.Size, Ty("Schriftgröße§09832§")), True)
            .Add(New clsTextFileStyProp(clsTextFileStyProp.menuType.Bold, Ty("Fett§09833§")), True)
            .Add(New clsTextFileStyProp(clsTextFileStyProp.menuType.Italic, Ty("Kursiv§09834§")), True)
            .Add(New clsTextFileStyProp(clsTextFileStyProp.menuType.Underline, Ty("Unterstrichen§09835§")), True)
            .Add(New clsTextFileStyProp(clsTextFileStyProp.menuType.StrikeOut, Ty("Durchgestrichen§09836§")), True)
            .Add(New clsTextFileStyProp(clsTextFileStyProp.menuType.Color, Ty("Farbe§09837§")), True)

        End With

        ' Colors are resolved first so that the warning palette read on the next lines is already
        ' in place.
        gColors.NewColors(Me, genuForm.TextFile, clsColors.menuResolveMode.FirstTime)

        lblWarning.BackColor = gColors(clsColors.menuType.Warning)
        lblWarning.ForeColor = gColors(clsColors.menuType.WarningText)

        ' The item order matters: cboGapStyle_SelectedIndexChanged shows chkGapLen only for an
        ' index above 0, that is, for the underscore and dots entries and not for the first entry.
        modCommonControl.CboFill(cboGapStyle, modCommonVar.Tx("~1#~2 ___#~3 ...", _
                                                Ty("Text eintragen§03386§"), _
                                                Ty("Unterstrich§03387§"), _
                                                Ty("{{Auslassungs-}}Punkte{{dots}}§03388§")), 0)

        modCommonControl.CboFill(cboMedStyle, Ty("Dateinamen#Dateinamen mit Kurzpfad#Dateinamen mit vollem Pfad§03393§"), 1)

        ' Fills the three mark-style combos that GetCboMarkStyleBeginAndEnd reads later. The
        ' second argument differs per combo: 2 for gaps, 1 for media and 0 for additional
        ' information.
        clsTextFile.CboMarkStyleFill(cboGapMarkStyle, 2)
        clsTextFile.CboMarkStyleFill(cboMedMarkStyle, 1)
        clsTextFile.CboMarkStyleFill(cboAddMarkStyle, 0)

        ' From here on the change handlers react to user input.
        mblnInitializeDone = True

    End Sub

#Region "Interface"
    ''' <summary>
    ''' Prepares the control for one run in the direction given by gNotify.TextFile_mblnImport, then
    ''' shows it unless vblnShowForm is False. The order of steps matters. mAct must be set before
    ''' the field list is built, because TFieldLangBegin and FieldsToCbo read mAct.mVF. Default
    ''' settings are loaded only after the combos and fields exist. ShowControls runs after those
    ''' defaults, so the layout follows the loaded options.
    ''' </summary>
    Friend Sub CallShow(ByVal vAct As clsAct, _
            Optional ByVal vblnShowForm As Boolean = True)

        Dim i As Short
        Dim strLang As String

        Dim blnImport As Boolean
        Dim blnShowSettings As Boolean
        Dim blnShowSep As Boolean
        Dim blnShowStyImport As Boolean
        Dim blnShowStyExport As Boolean

        ' Must come first: every later use of mAct.mVF in this call and in StandardLoadOrSet
        ' depends on it.
        mAct = vAct

        ' The encoding lists differ by direction: import has an automatic entry at index 0 and
        ' selects it, while export has none. The same index therefore means a different encoding
        ' in each direction; for example, ANSI is index 1 on import but index 0 on export.
        If gNotify.TextFile_mblnImport Then

            ' In both directions, index 1 of cboControls is the entry for which ShowControls shows
            ' txtFirst and txtLast.
            modCommonControl.CboFill(cboControls, Ty("Kompletten Text importieren#Ausschnitt des Textes importieren§08160§"), 0)

            modCommonControl.CboFill(cboEncoding, _
                Ty("(Automatisch erkennen)#ANSI#Unicode#Unicode Big Endian#UTF-8§03398§"), 0)

        Else

            modCommonControl.CboFill(cboControls, Ty("Nur Hauptteil exportieren#Mit Titel und abschließendem Text§08161§"), 0)
            modCommonControl.CboFill(cboEncoding, _
                Ty("ANSI#Unicode (empfohlen)#Unicode Big Endian#UTF-8§03399§"), 1)

        End If

        ' Clearing first keeps repeated CallShow calls from adding the fields twice.
        mFields.Clear()

        ' The four control tokens are matched literally in cboCont_SelectedIndexChanged and
        ' inserted without brackets; ChangeText later turns them into real control characters.
        modCommonControl.CboFill(cboCont, "<TAB>#<ENTER>#<CR>#<LF>", -2)

        ' Only the import list offers the Dummy field shown as "...".
        If gNotify.TextFile_mblnImport Then

            mFields.Add(cboCont, genuFT.Dummy, "...")

        End If

        ' Picking a separator entry inserts nothing, because it matches the empty mstrSEP case in
        ' the handler.
        cboCont.Items.Add(mstrSEP)

        ' Runs for languages 1 and 2. Each gets a keyword field, then phrase fields: one Phr1
        ' field on import, and Phr1 plus Phr2OrHigher on export. Every caption starts with
        ' TFieldLangBegin(i), so it reads "<language caption>: ..." and matches the default
        ' structure built in StandardLoadOrSet.
        For i = 1 To 2

            strLang = TFieldLangBegin(i)

            mFields.Add(cboCont, genuFT.VocEntry, strLang & Ty("Stichwörter§03400§"), "Voc", mAct.mVF.mstrCOL_STR_ENT(i), "", i, clsTextFileField.menuBlock.Wrd)

            If gNotify.TextFile_mblnImport Then

                mFields.Add(cboCont, genuFT.VocEntry, strLang & Ty("Satz§03401§"), "Voc", mAct.mVF.mstrCOL_STR_ENT(i), "", i, clsTextFileField.menuBlock.Phr1)

            Else

                mFields.Add(cboCont, genuFT.VocEntry, strLang & Ty("erster Satz§03402§"), "Voc", mAct.mVF.mstrCOL_STR_ENT(i), "", i, clsTextFileField.menuBlock.Phr1)
                mFields.Add(cboCont, genuFT.VocEntry, strLang & Ty("weitere Sätze§03403§"), "Voc", mAct.mVF.mstrCOL_STR_ENT(i), "", i, clsTextFileField.menuBlock.Phr2OrHigher)

            End If

        Next

        cboCont.Items.Add(mstrSEP)

        ' Adds the data file's own fields from mAct.mVF to the combo and to mFields, between the
        ' separators.
        mAct.mVF.FieldsToCbo(cboCont, mFields)

        ' The date fields name the "Voc" table and a column, in the same way the entry fields
        ' above name their column.
        mFields.Add(cboCont, genuFT.DateCreated, Ty("Erstellt am {{31.12.2008}}§03404§"), "Voc", "DateCreated")
        mFields.Add(cboCont, genuFT.DateChanged, Ty("Geändert am {{31.12.2008}}§03405§"), "Voc", "DateChanged")

        mFields.Add(cboCont, genuFT.Num, Ty("Fortlaufende Nummer§03406§"))

        cboCont.Items.Add(mstrSEP)

        mFields.Add(cboCont, genuFT.Value, Ty("Trainings-Bewertung§03407§"))
        mFields.Add(cboCont, genuFT.Age, Ty("Alter in Tagen§03408§"))
        mFields.Add(cboCont, genuFT.FirstLearned, Ty("Erstes Lerndatum§03409§"))
        mFields.Add(cboCont, genuFT.LastLearned, Ty("Letztes Lerndatum§03410§"))

        ' Leaves cboCont with nothing selected, so the user's next pick raises
        ' SelectedIndexChanged with an index of 0 or more.
        modCommonControl.SetCbo(cboCont, -1)

        blnImport = gNotify.TextFile_mblnImport

        If blnImport Then

            ' Import

            mUctInfo.Title = Ty("V+einträge aus einer Textdatei einlesen§03411§")

            With ToolTip1

                .SetToolTip(txtFirst, Ty("Text unmittelbar vor dem Hauptteil. Kein Text = Hauptteil beginnt am Dateianfang§03412§"))
                .SetToolTip(txtLast, Ty("Text signalisiert Ende des Hauptteils. Kein Text = Hauptteil endet mit dem Dateiende§03413§"))

            End With

            ' Every import run starts in append mode, whatever was chosen the last time.
            modCommonControl.SetOpt(optAppend, True)

            ' The overwrite warning shows only when importing with optOverwrite set; BringToFront
            ' keeps it above controls that overlap it.
            lblWarning.Visible = gNotify.TextFile_mblnImport And modCommonControl.BlnOfOpt(optOverwrite)

            If lblWarning.Visible Then

                lblWarning.BringToFront()

            End If

            ' The same label serves as the heading of leading text on import and of the title on
            ' export; the tooltips for txtFirst and txtLast change with it.
            lblFirstText.Text = Ty("&Vorlaufender Text:§03414§")

            ' Die Styles werden aufgelistet

            mAct.mVF.Stys.ToLst(lstStyleImport, Nothing, Nothing)

        Else

            ' Export

            mUctInfo.Title = Ty("V+einträge als Textdatei speichern§03415§")

            With ToolTip1

                .SetToolTip(txtFirst, Ty("Text am Beginn der Datei§03416§"))
                .SetToolTip(txtLast, Ty("Text am Ende der Datei§03417§"))

            End With

            lblFirstText.Text = Ty("Tite&l:§03418§")

            lblWarning.Visible = False

        End If

        ' Die Texte Import/Export-Überschrift

        lblLoadHead.Visible = blnImport
        ' The import and export headings are shown in turn, one at a time.
        lblSaveHead.Visible = Not blnImport

        ' Der Tipp-Button

        cmdTipp.Visible = blnImport And gShow.TextFile_ImportTipp

        ' Bewertung/Fortlaufende Nr. nur bei Export anzeigen

        lblNumCapt.Visible = Not blnImport
        ' The number, gap and preview controls belong to export only.
        txtNum.Visible = Not blnImport

        lblGapStyle.Visible = Not blnImport
        cboGapStyle.Visible = Not blnImport
        chkGapLen.Visible = Not blnImport

        ' Modus Datei einlesen overwrite/appenden

        pnlLoadMode.Visible = blnImport

        ' If the separate separator tab is allowed (gAccess.ImportTextFileSep), tpgSep is added
        ' below and this checkbox stays hidden; otherwise, on import, the checkbox is shown in its
        ' place.
        chkUseSep.Visible = blnImport And Not gAccess.ImportTextFileSep

        ' Vorschau

        lblPreview.Visible = Not blnImport
        txtPreviewChar.Visible = Not blnImport
        lblPreviewChar.Visible = Not blnImport

        ' Syncs the dependent controls with the current checkboxes before any defaults are loaded;
        ' LoadSettings calls it again after loading a file.
        ShowElements()

        ' The flag is cleared before loading, so defaults are applied once per request and not on
        ' every later CallShow.
        If gNotify.TextFile_mblnLoadStandardTx Then

            gNotify.TextFile_mblnLoadStandardTx = False
            StandardLoadOrSet()

        End If

        ' Runs after any defaults have been loaded, so the append/overwrite state, cboControls and
        ' the txtCont layout agree with them.
        ShowControls()

        ' Chooses which optional tab pages appear. The separator and import-style tabs can appear
        ' only on import, and the export-style tab only on export.
        If blnImport Then

            blnShowSettings = gShow.TextFile_ImportSettings
            blnShowSep = gAccess.ImportTextFileSep
            blnShowStyImport = gAccess.ImportTextFileSty
            blnShowStyExport = False

        Else

            blnShowSettings = gShow.TextFile_ExportSettings
            blnShowSep = False
            blnShowStyImport = False
            blnShowStyExport = gAccess.ExportTextFileSty

        End If

        ' The pages are rebuilt from scratch in a fixed order: Cont, Settings, Sep, StyleImport,
        ' StyleExport. tpgCont is always present and is selected afterwards.
        With tabText.TabPages

            .Clear()

            .Add(tpgCont)

            If blnShowSettings Then

                .Add(tpgSettings)

            End If

            If blnShowSep Then

                .Add(tpgSep)

            End If

            If blnShowStyImport Then

                .Add(tpgStyleImport)

            End If

            If blnShowStyExport Then

                .Add(tpgStyleExport)

            End If

        End With

        modCommonControl.SetTab(tabText, tpgCont)

        ' With False, the control is fully prepared but not shown.
        If vblnShowForm = False Then Exit Sub

        ' meintResult is read after ShowWithCmdGen returns and chooses which menu step gfrmFrame
        ' shows next; it is not assigned in this file.
        gfrmOutputFrame.ShowWithCmdGen(Me, genuForm.TextFile)

        Select Case meintResult

            Case menuImportResult.MenuStep_1_2

                gfrmFrame.ShowMenu(1, 2)

            Case menuImportResult.MenuStep_3_4

                gfrmFrame.ShowMenu(3, 4)

        End Select

    End Sub

    ''' <summary>
    ''' Shadowed so that modForms.SetAutoScaleModeOfSize sees the new size, together with
    ''' mblnInitializeDone, before the base size changes.
    ''' </summary>
    Public Shadows Property Size() As System.Drawing.Size
        Get
            Return MyBase.Size
        End Get
        Set(ByVal Value As System.Drawing.Size)

            modForms.SetAutoScaleModeOfSize(Me, Value, mblnInitializeDone, genuForm.TextFile)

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

            ' Nicht überflüssig, wenn Size schon gesetzt wird, sonst wird Form nicht restauriert, wenn alt Maximized!

            SetAutoScaleModeOfClientSize(Me, Value, mblnInitializeDone, genuForm.TextFile)

            MyBase.ClientSize = Value

        End Set

    End Property

    ''' <summary>
    ''' Called once the control is visible: it finishes the shown handling, resets the mouse pointer
    ''' and sets the help topic.
    ''' </summary>
    Friend Sub FormShown()

        modForms.BTFShown(Me, genuForm.TextFile)
        modCommonControl.MousePointerDefault()

        gHelp.SetTopic(Me, gUser, gWinOpt, Nothing, genuVersion.V1, clsSystems.menuType.Learn)

    End Sub
#End Region

    ''' <summary>
    ''' Replaces the upper-case, capitalised and lower-case forms of each token. &lt;ENTER&gt;
    ''' becomes CR+LF, while &lt;CR&gt; and &lt;LF&gt; each become a single character. For example,
    ''' "[A]&lt;TAB&gt;[B]&lt;ENTER&gt;" becomes "[A]", a tab, "[B]" and CR+LF.
    ''' </summary>
    Friend Shared Function ChangeText(ByVal vstrText As String) As String

        ' Ersetzt "<TAB>", "<ENTER>", "<CR>" bzw. "<LF>"
        ' durch die entsprechenden Steuerzeichen

        vstrText = modCommonVar.SReplace(vstrText, "<TAB>", vbTab, False)
        vstrText = modCommonVar.SReplace(vstrText, "<Tab>", vbTab, False)
        vstrText = modCommonVar.SReplace(vstrText, "<tab>", vbTab, False)

        vstrText = modCommonVar.SReplace(vstrText, "<ENTER>", vbCrLf, False)
        vstrText = modCommonVar.SReplace(vstrText, "<Enter>", vbCrLf, False)
        vstrText = modCommonVar.SReplace(vstrText, "<enter>", vbCrLf, False)

        vstrText = modCommonVar.SReplace(vstrText, "<CR>", vbCr, False)
        vstrText = modCommonVar.SReplace(vstrText, "<Cr>", vbCr, False)
        vstrText = modCommonVar.SReplace(vstrText, "<cr>", vbCr, False)

        vstrText = modCommonVar.SReplace(vstrText, "<LF>", vbLf, False)
        vstrText = modCommonVar.SReplace(vstrText, "<Lf>", vbLf, False)
        vstrText = modCommonVar.SReplace(vstrText, "<lf>", vbLf, False)

        ChangeText = vstrText

    End Function

#Region "Einlesen/Speichern der Einstellungen"

    ''' <summary>
    ''' Copies the current form state into the options object for the current direction, then
    ''' returns the result of that object's Save for vstrPathFile.
    ''' </summary>
    Friend Function SaveSettings(ByVal vstrPathFile As String) _
                                                    As Integer

        If gNotify.TextFile_mblnImport Then

            mTextImportOpt.GetFromFrm(Me)

            SaveSettings = mTextImportOpt.Save(vstrPathFile)

        Else

            mTextExportOpt.GetFromFrm(Me)

            SaveSettings = mTextExportOpt.Save(vstrPathFile)

        End If

    End Function

    ''' <summary>
    ''' Tries the file list's LoadStandard first and stops if it returns 0. Otherwise the current
    ''' direction's options are reset to preferences and given a default structure, then written
    ''' back to the form.
    ''' </summary>
    Private Sub StandardLoadOrSet()

        Dim ImportOpt As clsTextImportOpt
        Dim ExportOpt As clsTextExportOpt

        If gfrmOutputFrame.mFileList IsNot Nothing Then

            If gfrmOutputFrame.mFileList.LoadStandard() = 0 Then Exit Sub

        End If

        If gNotify.TextFile_mblnImport Then

            ImportOpt = mTextImportOpt

            With ImportOpt

                .SetPrefs()
                ' The default structure is "[<language 1>: <keywords caption>]<TAB>[<language 2>:
                ' <keywords caption>]<ENTER>", in the same bracket form that cboCont inserts.
                ' Import's SetToFrm also takes mAct.mVF, which is needed for the style list;
                ' export's SetToFrm does not.
                .mstrCont = "[" & TFieldLangBegin(1) & Ty("Stichwörter§03419§") & "]<TAB>[" & _
                            TFieldLangBegin(2) & Ty("Stichwörter§03420§") & "]<ENTER>"

                .SetToFrm(Me, mAct.mVF)

            End With

        Else

            ExportOpt = mTextExportOpt

            With ExportOpt

                .SetPrefs()
                .mstrCont = "[" & TFieldLangBegin(1) & Ty("Stichwörter§03421§") & "]<TAB>[" & _
                            TFieldLangBegin(2) & Ty("Stichwörter§03422§") & "]<ENTER>"

                .SetToFrm(Me)

            End With

        End If

    End Sub

    ''' <summary>
    ''' Loads settings from vstrPathFile into the current direction's options and onto the form. It
    ''' returns 0 on success and -1 when the file does not exist or loading throws; the description
    ''' stored in the file is passed back through rstrSettingsDescription. Versions V1 and V2 are
    ''' reported as unexpected and nothing is loaded.
    ''' </summary>
    Friend Function LoadSettings(ByVal veintVersion As genuVersion, _
                                 ByVal vstrPathFile As String, _
                                 ByRef rstrSettingsDescription As String) _
                                                        As Integer

        Select Case veintVersion

            Case genuVersion.V1, genuVersion.V2

                modMain.UnexpectedCase("")

            Case Else

                Dim strMsg As String = ""
                Dim strTitle As String = ""
                Dim strButtons As String = ""

                Try

                    ' A missing file gives -1 without any message; only an exception leads to an
                    ' error message.
                    If FileExists(vstrPathFile) Then

                        If gNotify.TextFile_mblnImport Then

                            mTextImportOpt.Load(veintVersion, vstrPathFile)
                            mTextImportOpt.SetToFrm(Me, mAct.mVF)

                            rstrSettingsDescription = mTextImportOpt.mstrFileDescription

                        Else

                            mTextExportOpt.Load(veintVersion, vstrPathFile)
                            mTextExportOpt.SetToFrm(Me)

                            rstrSettingsDescription = mTextExportOpt.mstrFileDescription

                        End If

                        ' GroupBoxes aktualisieren

                        ShowElements()

                        LoadSettings = 0

                    Else

                        LoadSettings = -1

                    End If

                Catch ex As Exception

                    modMain.ErrorMsg(genuErrorLevel.High, ex, strMsg & strTitle, strButtons)

                    LoadSettings = -1

                End Try

        End Select

    End Function

#End Region

    ''' <summary>
    ''' Returns the begin and end marks for gaps, media references or additional information, taken
    ''' from the matching checkbox and style combo. When that checkbox is unchecked, both outputs
    ''' stay empty and no message appears. When the combo text yields an empty begin or end, a
    ''' message names the mark type and the combo text.
    ''' </summary>
    Friend Sub GetCboMarkStyleBeginAndEnd(ByVal veintType As menuMarkType, _
                                          ByRef rstrMarkBegin As String, _
                                          ByRef rstrMarkEnd As String, _
                                          Optional ByVal vblnAddLeadingSpace As Boolean = False)

        Dim chk As CheckBox = Nothing
        Dim cbo As ComboBox = Nothing

        rstrMarkBegin = ""
        rstrMarkEnd = ""

        Select Case veintType

            Case menuMarkType.Gap

                chk = chkGapMark
                cbo = cboGapMarkStyle

            Case menuMarkType.Med

                chk = chkMedMark
                cbo = cboMedMarkStyle

            Case menuMarkType.Add

                chk = chkAddMark
                cbo = cboAddMarkStyle

            Case Else

                modMain.UnexpectedCase("")
                Exit Sub

        End Select

        ' Each handled case assigns chk, so the branch that matters is the unchecked case, which
        ' leaves both outputs as "".
        If chk Is Nothing Then
        ElseIf BlnOfChk(chk) = False Then

            Exit Sub

        End If

        clsTextFile.GetCboMarkStyleBeginAndEnd _
                                    (cbo, rstrMarkBegin, rstrMarkEnd, vblnAddLeadingSpace)

        ' Either empty part counts as unclear, because both marks are needed to bracket an
        ' element.
        If String.IsNullOrEmpty(rstrMarkBegin) Or String.IsNullOrEmpty(rstrMarkEnd) Then

            Dim strMsg As String = ""

            Select Case veintType

                Case menuMarkType.Gap

                    strMsg = modCommonVar.Tx(Ty("Markierung der Lücken ~1 unklar!§03423§"), _
                                                                                        cbo.Text)

                Case menuMarkType.Med

                    strMsg = modCommonVar.Tx(Ty("Markierung der Media-Verweise ~1 unklar!§03424§"), _
                                                                                        cbo.Text)

                Case menuMarkType.Add

                    strMsg = modCommonVar.Tx(Ty("Markierung der Zusatzinformationen ~1 unklar!§09942§"), _
                                                                                        cbo.Text)

                Case Else

                    modMain.UnexpectedCase("")

            End Select

            ' The hint about the X...Y format is added after the type-specific line for every mark
            ' type.
            strMsg = strMsg & vbNewLine & vbNewLine & _
                        Ty("Bitte verwenden Sie eine der vorgegebenen Einstellungen oder das Format X...Y zur Eingabe der Markierungen X und Y.§03425§")

            modMain.MsgBoxWithProgramTitle(strMsg, MsgBoxStyle.OkOnly)

        End If

    End Sub

    ''' <summary>
    ''' Inserts the chosen item at the caret of txtCont, replacing any selected text: the control
    ''' tokens go in as they are, field captions go in inside square brackets, and separators insert
    ''' nothing. The combo is then reset to -1 so the same item can be picked again. That reset
    ''' raises this event once more, and the SelectedIndex &gt;= 0 check makes that call do nothing.
    ''' Exceptions are ignored.
    ''' </summary>
    Private Sub cboCont_SelectedIndexChanged(ByVal sender As Object, _
                                             ByVal e As System.EventArgs) _
                                                                Handles cboCont.SelectedIndexChanged
        If mblnInitializeDone = False Then Exit Sub

        Try

            With cboCont

                If .SelectedIndex >= 0 Then

                    Select Case .Text

                        Case "<TAB>", "<ENTER>", "<CR>", "<LF>"

                            txtCont.SelectedText = cboCont.Text

                        Case mstrSEP

                        Case Else

                            txtCont.SelectedText = "[" & cboCont.Text & "]"

                    End Select

                    modCommonControl.SetCbo(cboCont, -1)

                    modCommonControl.SecureSetFocus(txtCont)

                End If

            End With

        Catch ex As Exception

        End Try

    End Sub

    Private Sub cboGapStyle_SelectedIndexChanged(ByVal sender As Object, _
                                                 ByVal e As System.EventArgs) _
                                                                Handles cboGapStyle.SelectedIndexChanged
        If mblnInitializeDone = False Then Exit Sub

        ' The gap length option applies only to the underscore and dots styles (index 1 or 2), not
        ' to the first entry.
        chkGapLen.Visible = cboGapStyle.SelectedIndex > 0

    End Sub

    Private Sub chkGapMark_CheckStateChanged(ByVal sender As Object, _
                                             ByVal e As System.EventArgs) _
                                                                Handles chkGapMark.CheckStateChanged

        ' Each mark checkbox decides whether its style combo is visible, so ShowElements re-syncs
        ' them.
        If mblnInitializeDone = False Then Exit Sub

        ShowElements()

    End Sub

    Private Sub chkMedMark_CheckStateChanged(ByVal sender As Object, _
                                             ByVal e As System.EventArgs) _
                                                                Handles chkMedMark.CheckStateChanged

        If mblnInitializeDone = False Then Exit Sub

        ShowElements()

    End Sub

    Private Sub chkAddMark_CheckStateChanged(ByVal sender As Object, _
                                             ByVal e As System.EventArgs) _
                                                                Handles chkAddMark.CheckStateChanged

        If mblnInitializeDone = False Then Exit Sub

        ShowElements()

    End Sub

    ''' <summary>
    ''' One handler serves all four "show additional" checkboxes; ShowElements derives the add panel
    ''' from chkShowAddAdd.
    ''' </summary>
    Private Sub chkShowAddMISC_CheckStateChanged(ByVal sender As Object, _
                                                 ByVal e As System.EventArgs) _
                                                    Handles chkShowAddRig.CheckStateChanged, _
                                                            chkShowAddWro.CheckStateChanged, _
                                                            chkShowAddInf.CheckStateChanged, _
                                                            chkShowAddAdd.CheckStateChanged

        If mblnInitializeDone = False Then Exit Sub

        ShowElements()

    End Sub

    Private Sub chkShowMed_CheckStateChanged(ByVal sender As Object, _
                                             ByVal e As System.EventArgs) _
                                                                Handles chkShowMed.CheckStateChanged
        If mblnInitializeDone = False Then Exit Sub

        ShowElements()

    End Sub

    Private Sub cmdStandard_Click(ByVal sender As Object, _
                                  ByVal e As System.EventArgs) _
                                                            Handles cmdStandard.Click

        Dim strMsg As String

        strMsg = Ty("Möchten Sie die Einstellungen auf Standardwerte zurücksetzen?§03426§") & vbNewLine & vbNewLine

        ' Defaults are reloaded only when the dialog returns Yes; any other result leaves the form
        ' as it is.
        If modMain.MsgBoxNormal(strMsg, _
            MsgBoxStyle.OkCancel Or MsgBoxStyle.AbortRetryIgnore Or MsgBoxStyle.DefaultButton3, _
                                Ty("Standardeinstellungen§03427§")) <> MsgBoxResult.Yes Then
            Exit Sub

        End If

        StandardLoadOrSet()

    End Sub

    Private Sub cmdTipp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdTipp.Click

        ' Five spaces indent the example lines and the dash items in the tip text.
        Dim strIndent As String = "     "

        Dim strMsg As String

        ' Built from three translated paragraphs: the rule for curly braces, an example with
        ' exactly one phrase, and an example with braces that allow zero or more phrases.
        strMsg = modCommonVar.Tx(Ty("Verwenden Sie im Aufbau-Feld geschweifte Klammern {...}, um Elemente einzulesen, die entweder ~1 mehrfach hintereinander auftreten oder ~2 nicht zwingend auftreten.§03428§"), _
                                 vbNewLine & vbNewLine & strIndent & "-", _
                                 vbNewLine & strIndent & "-")

        strMsg = strMsg & vbNewLine & vbNewLine & _
                 modCommonVar.Tx(Ty("Beispiel: mit dem Aufbau ~1 erwartet das Programm im Anschluss an die englischen Stichwörter immer genau EINEN englischen Satz.§03429§"), _
                                 vbNewLine & vbNewLine & strIndent & Ty("[Englisch: Stichwörter]<TAB>[Englisch: Satz]<ENTER>§03430§") & vbNewLine & vbNewLine)

        strMsg = strMsg & " " & _
                 modCommonVar.Tx(Ty("Wenn Sie stattdessen als Aufbau ~1 eingeben, liest das Programm im Anschluss an die Stichwörter auch MEHRERE Sätze (oder KEINEN Satz), je nachdem, wie häufig es auf <TAB> stößt, bevor es zu <ENTER> gelangt.§03431§"), _
                                 vbNewLine & vbNewLine & strIndent & Ty("[Englisch: Stichwörter]{<TAB>[Englisch: Satz]}<ENTER>§03432§") & vbNewLine & vbNewLine)

        Call modMain.MsgBoxNormal(strMsg, MsgBoxStyle.Exclamation, Ty("Tipp zur Eingabe des Aufbaus§03433§"))

    End Sub

    Friend Sub FormClosing()

        Call CloseForm()

    End Sub

    ''' <summary>
    ''' Enter is swallowed here; every other key goes to the output frame's general key handling.
    ''' </summary>
    Friend Sub Form_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress

        If e.KeyChar = ControlChars.Cr Then

            ' Tue nichts, um das "Ping-Geräusch" beim Enter zu vermeiden

        Else

            gfrmOutputFrame.GenKeyPress(e, False)

        End If

    End Sub

    Friend Sub Form_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown

    End Sub

    Friend Sub Form_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyUp

    End Sub

    Private Sub Form_Layout(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LayoutEventArgs) Handles MyBase.Layout

    End Sub

    Private Sub Form_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub

    Private Sub optAppend_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) _
                                                            Handles optAppend.CheckedChanged
        ' Switching between append and overwrite changes the warning, the twin-avoidance checkbox
        ' and the selection panel, so ShowControls recomputes them.
        If mblnInitializeDone = False Then Exit Sub

        ShowControls()

    End Sub

    Private Sub optOverwrite_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) _
                                                            Handles optOverwrite.CheckedChanged
        If mblnInitializeDone = False Then Exit Sub

        ShowControls()

    End Sub

    Private Sub txtFirst_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtFirst.Enter

        modCommonControl.TxtEnter(sender, e)

    End Sub

    Private Sub txtLast_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtLast.Enter

        modCommonControl.TxtEnter(sender, e)

    End Sub

    ''' <summary>
    ''' The selection panel is shown for export, or for import in overwrite mode. The warning and
    ''' the twin checkbox follow the import mode. The block below then lays out txtCont around the
    ''' optional first/last text boxes.
    ''' </summary>
    Private Sub ShowControls()

        gfrmOutputFrame.pnlSelection.Visible = (Not gNotify.TextFile_mblnImport) Or modCommonControl.BlnOfOpt(optOverwrite)

        With lblWarning

            .Visible = gNotify.TextFile_mblnImport And modCommonControl.BlnOfOpt(optOverwrite)

            If .Visible Then

                .BringToFront()

            End If

        End With

        modCommonControl.SetCtrVisible(chkAvoidTwins, gNotify.TextFile_mblnImport And _
                                                      modCommonControl.BlnOfOpt(optAppend))

        cboControls.Visible = ShowFirstLast()

        With txtFirst

            ' The first/last boxes appear only when the direction's preference allows them and
            ' cboControls is at index 1.
            Dim blnNewVisible As Boolean = ShowFirstLast() And cboControls.SelectedIndex = 1
            Dim intNewTop As Integer

            lblFirstText.Visible = blnNewVisible
            .Visible = blnNewVisible

            lblLastText.Visible = blnNewVisible
            txtLast.Visible = blnNewVisible

            If blnNewVisible Then

                lblCont.Text = Ty("&Aufbau (Hauptteil):§08392§")

                ' With the first/last boxes visible, the structure label sits 20 Pix units below
                ' txtFirst. txtCont fills the space down to 18 units above lblLastText, and its
                ' height never drops below Pix(8).
                lblCont.Top = .Bottom + Pix(20)

                intNewTop = lblCont.Bottom + Pix(8)

                SetBoundsYAndHeight(txtCont, intNewTop, MaxInt(lblLastText.Top - Pix(18) - intNewTop, Pix(8)))

            Else

                lblCont.Text = Ty("&Aufbau:§08393§")

                ' Without them, the structure label moves up to the first-text row and txtCont
                ' stretches down to the bottom of the hidden txtLast, taking up the freed space.
                lblCont.Top = lblFirstText.Top

                intNewTop = lblCont.Bottom + Pix(8)

                SetBoundsYAndHeight(txtCont, intNewTop, txtLast.Bottom - intNewTop)

            End If

        End With

        ' The insert label and cboCont follow lblCont's new top, with the combo raised 2 Pix
        ' units.
        lblContInsert.Top = lblCont.Top

        cboCont.Top = lblCont.Top - Pix(2)

    End Sub

    ''' <summary>
    ''' Each dependent control mirrors its checkbox. The add-mark checkbox and panel follow
    ''' chkShowAddAdd, and cboAddMarkStyle needs both chkShowAddAdd and chkAddMark to be checked.
    ''' </summary>
    Private Sub ShowElements()

        cboGapMarkStyle.Visible = modCommonControl.BlnOfChk(chkGapMark)

        cboMedStyle.Visible = modCommonControl.BlnOfChk(chkShowMed)
        cboMedMarkStyle.Visible = modCommonControl.BlnOfChk(chkMedMark)

        Dim blnShowAdd As Boolean = modCommonControl.BlnOfChk(chkShowAddAdd)

        pnlShowAdd.Visible = blnShowAdd
        chkAddMark.Visible = blnShowAdd
        cboAddMarkStyle.Visible = blnShowAdd And modCommonControl.BlnOfChk(chkAddMark)

        txtSepWrdOther.Visible = modCommonControl.BlnOfChk(chkSepWrdOther)
        txtSepParOther.Visible = modCommonControl.BlnOfChk(chkSepParOther)
        txtSepTabOther.Visible = modCommonControl.BlnOfChk(chkSepTabOther)
        txtSepNumOther.Visible = modCommonControl.BlnOfChk(chkSepNumOther)

    End Sub

    ''' <summary>
    ''' Builds the "&lt;language caption&gt;: " prefix used for the field captions and the default
    ''' structure, so both produce the same bracketed names. mAct must already be set.
    ''' </summary>
    Friend Function TFieldLangBegin(ByVal vintILang As Int32) As String

        Return mAct.mVF.Lang(vintILang).Caption & ": "

    End Function

    Private Sub UnloadMe()

        modCommonControl.DoNothingWith(Me)

    End Sub

    ''' <summary>
    ''' Validation runs before the control is hidden, so pending edits in text boxes are processed
    ''' while the controls are still there.
    ''' </summary>
    Friend Sub CloseForm()

        Call modCommonControl.ValidateControls(Me)

        Call modForms.FormHide(Me, genuForm.TextFile)

        Call UnloadMe()

    End Sub

    Private Sub HideForm()

        Call modForms.FormHide(Me, genuForm.TextFile)

    End Sub

    ''' <summary>
    ''' Unlike the other handlers, this one has no mblnInitializeDone check, so it also runs when
    ''' cboControls changes during CallShow.
    ''' </summary>
    Private Sub cboControls_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboControls.SelectedIndexChanged

        ShowControls()

    End Sub

    ''' <summary>
    ''' Whether the first/last text boxes may appear comes from a separate preference for each
    ''' direction.
    ''' </summary>
    Friend Function ShowFirstLast() As Boolean

        If gNotify.TextFile_mblnImport Then

            Return gShow.TextFile_ImportFirstLast

        Else

            Return gShow.TextFile_ExportFirstLast

        End If

    End Function
End Class
