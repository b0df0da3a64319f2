Partial Class frmFileInfo
    Inherits System.Windows.Forms.Form

    Friend WithEvents chkAutoAudAndPhoReplacePhr_2 As System.Windows.Forms.CheckBox
    Friend WithEvents chkAutoAudAndPhoReplaceWrd_2 As System.Windows.Forms.CheckBox
    Friend WithEvents txtAutoAudAndPhoReplace_1 As System.Windows.Forms.TextBox
    Friend WithEvents chkAutoAudAndPhoReplacePhr_1 As System.Windows.Forms.CheckBox
    Friend WithEvents chkAutoAudAndPhoReplaceWrd_1 As System.Windows.Forms.CheckBox
    Friend WithEvents lblAutoAudAndPhoReplace As System.Windows.Forms.Label
    Friend WithEvents txtAutoRigAndPuzReplace_2 As System.Windows.Forms.TextBox
    Friend WithEvents chkAutoRigAndPuzReplacePhr_2 As System.Windows.Forms.CheckBox
    Friend WithEvents chkAutoRigAndPuzReplaceWrd_2 As System.Windows.Forms.CheckBox
    Friend WithEvents txtAutoRigAndPuzReplace_1 As System.Windows.Forms.TextBox
    Friend WithEvents chkAutoRigAndPuzReplacePhr_1 As System.Windows.Forms.CheckBox
    Friend WithEvents chkAutoRigAndPuzReplaceWrd_1 As System.Windows.Forms.CheckBox
    Friend WithEvents lblAutoRigAndPuzReplace As System.Windows.Forms.Label
    Public WithEvents cmdSetUnitOptSpeakForms As System.Windows.Forms.Button
    Public WithEvents cmdChangeResultsFile As System.Windows.Forms.Button
    Friend WithEvents lvwStat As System.Windows.Forms.ListView
    Friend WithEvents pnlUpper As System.Windows.Forms.Panel
    Public WithEvents lblAncientLangName As System.Windows.Forms.Label

    Private mIndex As New clsIndex
    Private cboLang(2) As System.Windows.Forms.ComboBox
    Private txtLangCaption(2) As System.Windows.Forms.TextBox
    Private cboUseMediaColls(4, 2) As System.Windows.Forms.ComboBox
    Private cboHAPILang(2) As System.Windows.Forms.ComboBox
    Private cboDefStyWrd(2) As System.Windows.Forms.ComboBox
    Private cboDefStyPhr(2) As System.Windows.Forms.ComboBox
    Private cboDefStyAddInf(2) As System.Windows.Forms.ComboBox
    Private cboMainCS(2) As System.Windows.Forms.ComboBox
    Private txtSpecialChar(2) As System.Windows.Forms.TextBox
    Private cboIMESupport(2) As System.Windows.Forms.ComboBox
    Private cboAlignMirror(2) As System.Windows.Forms.ComboBox
    Private cboAddInfSymbol(2) As System.Windows.Forms.ComboBox
    Private cboVocCaptForm(2) As System.Windows.Forms.ComboBox
    Private cboVocCaptComment(2) As System.Windows.Forms.ComboBox
    Private cboVocCaptAddInf(2) As System.Windows.Forms.ComboBox
    Private cboVocCaptPhr(2) As System.Windows.Forms.ComboBox
    Private chkCategory(6) As System.Windows.Forms.CheckBox
    Private cboTrainCont(7) As System.Windows.Forms.ComboBox
    Private cboAutoRigUseInf(2) As System.Windows.Forms.ComboBox
    Private txtAutoRigAndPuzReplace(2) As System.Windows.Forms.TextBox
    Private chkAutoRigAndPuzReplaceWrd(2) As System.Windows.Forms.CheckBox
    Private chkAutoRigAndPuzReplacePhr(2) As System.Windows.Forms.CheckBox
    Private txtAutoRigAndPuzDelPrefix(2) As System.Windows.Forms.TextBox
    Private chkAutoRigAndPuzDelPrefixWrd(2) As System.Windows.Forms.CheckBox
    Private chkAutoRigAndPuzDelPrefixPhr(2) As System.Windows.Forms.CheckBox
    Private mMediaSources(2) As clsMediaSources
    Private mMediaSourceControls(2) As clsMediaSourceControls
    Private mstrMediaSourcePath(2) As String

    Public Sub New()
        InitializeComponent()
        clsMonoProblem.InitializeComponent2(Me)
        clsMonoProblem.CBO_AutoCompleteMode_set(cboLang_1, System.Windows.Forms.AutoCompleteMode.Suggest)
        clsMonoProblem.CBO_AutoCompleteSource_set(cboLang_1, System.Windows.Forms.AutoCompleteSource.ListItems)
        clsMonoProblem.CBO_AutoCompleteMode_set(cboLang_2, System.Windows.Forms.AutoCompleteMode.Suggest)
        clsMonoProblem.CBO_AutoCompleteSource_set(cboLang_2, System.Windows.Forms.AutoCompleteSource.ListItems)
        cboLang(1) = cboLang_1
        cboLang(2) = cboLang_2
        txtLangCaption(1) = txtLangCaption_1
        txtLangCaption(2) = txtLangCaption_2
        cboUseMediaColls(0, 1) = cboUseMediaCollsAud_1
        cboUseMediaColls(0, 2) = cboUseMediaCollsAud_2
        cboUseMediaColls(1, 1) = cboUseMediaCollsPic_1
        cboUseMediaColls(1, 2) = cboUseMediaCollsPic_2
        cboUseMediaColls(2, 1) = cboUseMediaCollsVid_1
        cboUseMediaColls(2, 2) = cboUseMediaCollsVid_2
        cboUseMediaColls(3, 1) = cboUseMediaCollsTxt_1
        cboUseMediaColls(3, 2) = cboUseMediaCollsTxt_2
        cboUseMediaColls(4, 1) = cboUseMediaCollsPho_1
        cboUseMediaColls(4, 2) = cboUseMediaCollsPho_2
        cboHAPILang(1) = cboHAPILang_1
        cboHAPILang(2) = cboHAPILang_2
        cboDefStyWrd(1) = cboDefStyWrd_1
        cboDefStyWrd(2) = cboDefStyWrd_2
        cboDefStyPhr(1) = cboDefStyPhr_1
        cboDefStyPhr(2) = cboDefStyPhr_2
        cboDefStyAddInf(1) = cboDefStyAddInf_1
        cboDefStyAddInf(2) = cboDefStyAddInf_2
        cboMainCS(0) = cboMainCS_0
        cboMainCS(1) = cboMainCS_1
        cboMainCS(2) = cboMainCS_2
        txtSpecialChar(1) = txtSpecialChar_1
        txtSpecialChar(2) = txtSpecialChar_2
        cboIMESupport(1) = cboIMESupport_1
        cboIMESupport(2) = cboIMESupport_2
        cboAlignMirror(1) = cboAlignMirror_1
        cboAlignMirror(2) = cboAlignMirror_2
        cboAddInfSymbol(1) = cboAddInfSymbol_1
        cboAddInfSymbol(2) = cboAddInfSymbol_2
        cboVocCaptForm(1) = cboVocCaptForm_1
        cboVocCaptForm(2) = cboVocCaptForm_2
        cboVocCaptComment(1) = cboVocCaptComment_1
        cboVocCaptComment(2) = cboVocCaptComment_2
        cboVocCaptAddInf(1) = cboVocCaptAddInf_1
        cboVocCaptAddInf(2) = cboVocCaptAddInf_2
        cboVocCaptPhr(1) = cboVocCaptPhr_1
        cboVocCaptPhr(2) = cboVocCaptPhr_2
        chkCategory(0) = chkCategory_0
        chkCategory(1) = chkCategory_1
        chkCategory(2) = chkCategory_2
        chkCategory(3) = chkCategory_3
        chkCategory(4) = chkCategory_4
        chkCategory(5) = chkCategory_5
        chkCategory(6) = chkCategory_6
        cboTrainCont(0) = cboTrainCont_0
        cboTrainCont(1) = cboTrainCont_1
        cboTrainCont(2) = cboTrainCont_2
        cboTrainCont(3) = cboTrainCont_3
        cboTrainCont(4) = cboTrainCont_4
        cboTrainCont(5) = cboTrainCont_5
        cboTrainCont(6) = cboTrainCont_6
        cboTrainCont(7) = cboTrainCont_7
        cboAutoRigUseInf(1) = cboAutoRigUseInf_1
        cboAutoRigUseInf(2) = cboAutoRigUseInf_2
        mblnInitializeDone = modMain.EarlyInitializeDone()
        txtAutoRigAndPuzDelPrefix(1) = txtAutoRigAndPuzDelPrefix_1
        txtAutoRigAndPuzDelPrefix(2) = txtAutoRigAndPuzDelPrefix_2
        chkAutoRigAndPuzDelPrefixWrd(1) = chkAutoRigAndPuzDelPrefixWrd_1
        chkAutoRigAndPuzDelPrefixWrd(2) = chkAutoRigAndPuzDelPrefixWrd_2
        chkAutoRigAndPuzDelPrefixPhr(1) = chkAutoRigAndPuzDelPrefixPhr_1
        chkAutoRigAndPuzDelPrefixPhr(2) = chkAutoRigAndPuzDelPrefixPhr_2
        txtAutoRigAndPuzReplace(1) = txtAutoRigAndPuzReplace_1
        txtAutoRigAndPuzReplace(2) = txtAutoRigAndPuzReplace_2
        chkAutoRigAndPuzReplaceWrd(1) = chkAutoRigAndPuzReplaceWrd_1
        chkAutoRigAndPuzReplaceWrd(2) = chkAutoRigAndPuzReplaceWrd_2
        chkAutoRigAndPuzReplacePhr(1) = chkAutoRigAndPuzReplacePhr_1
        chkAutoRigAndPuzReplacePhr(2) = chkAutoRigAndPuzReplacePhr_2
        chkForDemo.Visible = False
        cboAuthorType.Visible = False
        mMediaSources(1) = New clsMediaSources()
        mMediaSources(2) = New clsMediaSources()
        mMediaSourceControls(1) = New clsMediaSourceControls(lstMediaSource_1, cmdMediaSourceUp_1, cmdMediaSourceDown_1, cmdMediaSourceAddFolder_1, cmdMediaSourceAddColl_1, cmdMediaSourceEdit_1, cmdMediaSourceDelete_1, cmdMediaSourceDestForNew_1, ToolTip1)
        mMediaSourceControls(2) = New clsMediaSourceControls(lstMediaSource_2, cmdMediaSourceUp_2, cmdMediaSourceDown_2, cmdMediaSourceAddFolder_2, cmdMediaSourceAddColl_2, cmdMediaSourceEdit_2, cmdMediaSourceDelete_2, cmdMediaSourceDestForNew_2, ToolTip1)
        mProgress = New clsProgress(picStatus, True, ToolTip1, modMain.gColors(clsColors.menuType.SystemControlText), True, False)
        mChapDirCbos = New clsChapDirCbos(_cboChapter_0, _cboChapter_1, _cboChapter_2, _cboChapter_3)
        modMain.Ty(Me, ToolTip1, modForms.genuForm.FileInfo, modMain.Ty("Einstellungen zur V+datei§01380§"), clsUserInterface.menuResolveMode.FirstTime)
        Dim i As Integer
        Dim strTip As String
        lblPhrCont1.Text = modCommonVar.Tx("- ~1", modMain.Ty("Lücken eintragen:§01319§"))
        lblWrdCont1.Text = modCommonVar.Tx("- ~1", modMain.Ty("Formen eintragen:§01321§"))
        lblWrdDictCont1.Text = modCommonVar.Tx("- ~1", modMain.Ty("Formen diktieren:§01326§"))
        lblPhrDictCont1.Text = modCommonVar.Tx("- ~1", modMain.Ty("Lücken diktieren:§01328§"))
        lblCatInfo.Text = modMain.Ty("Mit Zusatzkategorien können Sie V+einträge nach Kapiteln, Wortarten, Schwierigkeitsgrad, Häufigkeit etc. ordnen. Bitte geben Sie an, welche zusätzlichen Informationen Sie zu Ihren V+einträgen eingeben möchten:§01381§")
        lblWarning.Text = modMain.Ty("Hinweis: Bitte beachten Sie, dass die Zusatzkategorien 'Kapitel' und 'Lektion{{unit}}' - vom Namen abgesehen - dasselbe sind. Es wird empfohlen, nur eine dieser beiden Zusatzkategorien zu verwenden.§01382§")
        lblTipp.Text = modMain.Ty("Tipp: Bewegen Sie den Mauszeiger über eine Zusatzkategorie, um nähere Erläuterungen und Beispiele zu erhalten!§01383§")
        lblAutoTextInfo.Text = modMain.Ty("Hinweis: Mit den Kontrollkästchen können Sie die Einstellungen aktivieren und deaktivieren. Das erste Kästchen bezieht sich immer auf die V+n{{keywords}} (= Stichwörter) der jeweiligen Sprache, das zweite Kästchen auf die Sätze.§01384§")
        ToolTip1.SetToolTip(chkCategory(0), modMain.Ty("Kapitel: Jeder V+eintrag wird genau einem Kapitel zugeordnet. Kapitelnamen können Unterkapitel beinhalten, z.B. 'Natur\Tierwelt\Fische'.§01385§"))
        ToolTip1.SetToolTip(chkCategory(1), modMain.Ty("Lektion{{unit}}: Jeder V+eintrag wird genau einer Lektion{{unit}} zugeordnet. Lektionsnamen können Unterlektionen beinhalten, z.B. 'Lektion{{unit}} 1\Abschnitt 3'.§01386§"))
        ToolTip1.SetToolTip(chkCategory(2), modMain.Ty("Wortart: z.B. Substantive / Verben / Adjektive und Adverbien / Sonstiges§01387§"))
        ToolTip1.SetToolTip(chkCategory(3), modMain.Ty("Wortschatz: z.B. Grund- / Aufbau- / Spezialwortschatz§01388§"))
        ToolTip1.SetToolTip(chkCategory(4), modMain.Ty("Freie Stichwort-Liste: z.B. 'Beruf', 'Hobby', 'Musik', 'Technik', ... Jeder V+eintrag kann zu mehreren Stichwörtern gehören.§01389§"))
        ToolTip1.SetToolTip(chkCategory(5), modMain.Ty("Seitenzahl: Hier geben Sie eine exakte Seitenzahl für jeden V+eintrag ein und erstellen nachträglich Seitenbereiche (z.B. 'Seite 15-30').§01390§"))
        ToolTip1.SetToolTip(chkCategory(6), modMain.Ty("Häufigkeit: Eine exakte Angabe pro V+eintrag, z.B. '183-mal bei Shakespeare'. Nachträglich erstellen Sie Gruppen, z.B. '100- bis 150-mal bei Shakespeare'.§01391§"))
        strTip = modCommonVar.Tx(modMain.Ty("Geben Sie hier durch Komma getrennte Ersetzungsvorschriften ein, Beispiel: '~1' (vereinfachte Schreibweise: '~2')§08648§"), "â->a, á->a, ä->ae", "âa, áa, äae")
        ToolTip1.SetToolTip(lblAutoRigAndPuzReplace, strTip)
        ToolTip1.SetToolTip(txtAutoRigAndPuzReplace_1, strTip)
        ToolTip1.SetToolTip(txtAutoRigAndPuzReplace_2, strTip)
        ToolTip1.SetToolTip(lblAutoAudAndPhoReplace, strTip)
        ToolTip1.SetToolTip(txtAutoAudAndPhoReplace_1, strTip)
        ToolTip1.SetToolTip(txtAutoAudAndPhoReplace_2, strTip)
        modMain.gColors.NewColors(Me, modForms.genuForm.FileInfo, clsColors.menuResolveMode.FirstTime)
        lblWarning.BackColor = modMain.gColors(clsColors.menuType.Warning)
        lblWarning.ForeColor = modMain.gColors(clsColors.menuType.WarningText)
        If tabInfo.TabPages.Contains(tpgLang) Then
            mblnChanging = True
            tabInfo.SelectedTab = tpgLang
            mblnChanging = False
        End If
        lblHAPILang.Visible = True
        clsHAPI.CboLangInitialize(cboHAPILang(1))
        clsHAPI.CboLangInitialize(cboHAPILang(2))
        For i = 1 To 2
            modCommonControl.CboFill(cboIMESupport(i), modMain.Ty("{{IME-Eingabemodus}} Deaktiviert#Aktiviert§01395§"), -1)
            modCommonControl.CboFill(cboAlignMirror(i), modMain.Ty("{{Textausrichtung}} Normal#Gespiegelt§01396§"), -1)
            modCommonControl.CboFill(cboAddInfSymbol(i), modMain.Ty("Glühbirne#Kanji#Chinesisch§08282§"), -1)
            modCommonControl.CboFill(cboVocCaptForm(i), modMain.Ty("(Deaktiviert)#Alle {{Formen anzeigen}}§08504§"), -1)
            modCommonControl.CboFill(cboVocCaptComment(i), modMain.Ty("(Deaktiviert)#Nur die erste {{Anmerkung anzeigen}}#Alle {{Anmerkungen anzeigen}}§08505§"), -1)
            modCommonControl.CboFill(cboVocCaptAddInf(i), modMain.Ty("(Deaktiviert)#Nur die erste {{Lernhilfe anzeigen}}#Alle {{Lernhilfen anzeigen}}§08506§"), -1)
            modCommonControl.CboFill(cboVocCaptPhr(i), modMain.Ty("(Deaktiviert)#Nur den ersten {{Satz anzeigen}}#Alle {{Sätze anzeigen}}§08507§"), -1)
            modCommonControl.CboFill(cboAutoRigUseInf(i), modMain.Ty("(Deaktiviert)#Jeweils die erste Lernhilfe{{verwenden}}#Alle Lernhilfen{{verwenden}}§08283§"), -1)
        Next
        modCommonControl.CboFill(cboFilterSort, modMain.Ty("{{Sortierung der V+tabelle:}} Nach Datensatznummer (empfohlen)#Nach aktueller Sortierung der V+liste im Menü 'Bearbeiten'#Nach Zufallsgenerator§01394§"), -1)
        modMain.gAccess.FillCboAuthorType(cboAuthorType)
        With lvwStat.Columns
            .Add(modMain.Ty("Textart§09450§"))
            .Add(modMain.Ty("Sprache 1§09451§"))
            .Add(modMain.Ty("Sprache 2§09452§"))
            .Add(modMain.Ty("Gesamt§09453§"))
            .Add(modMain.Ty("Einträge§09454§"))
            .Add(modMain.Ty("längster Text§09455§"))
            .Add(modMain.Ty("Textmenge§09456§"))
        End With
        lvwStat_Layout(Nothing, Nothing)
        mblnInitializeDone = True
    End Sub

    Friend Sub CallShowExistingFile(ByVal vAct As clsAct, ByVal vblnFromFrame As Boolean)
        mAct = vAct
        mstrFolder = vAct.mstrFolder
        mVF = vAct.mVF
        meintMode = menuMode.ExistingFile
        modForms.SetFrmTitle(Me, modForms.genuForm.FileInfo, modMain.Ty("Einstellungen zur V+datei§08508§"))
        CallShowCommon(vblnFromFrame, False)
    End Sub

    Friend Function CallShowNewFile(ByVal veintLocation As clsFile.menuLocation, ByVal vstrFolder As String, ByVal vblnFromFrame As Boolean, ByVal vblnSetFrameFolder As Boolean) As clsAct
        mAct = Nothing
        mstrFolder = vstrFolder
        mVF = Nothing
        meintMode = menuMode.NewFile
        meintDefaultLocation = veintLocation
        If meintDefaultLocation = clsFile.menuLocation.Installed Then
            modMain.UnexpectedCase("")
            meintDefaultLocation = clsFile.menuLocation.Common
        End If
        modForms.SetFrmTitle(Me, modForms.genuForm.FileInfo, modMain.Ty("Neue V+datei erstellen§08509§"))
        Return CallShowCommon(vblnFromFrame, vblnSetFrameFolder)
    End Function

    Friend Function CallShowNewFileCopy(ByVal vVF As clsVF, ByVal veintLocation As clsFile.menuLocation, ByVal vstrFolder As String, ByVal vstrSourceFileBase As String, ByVal vblnFromFrame As Boolean, ByVal vblnSetFrameFolder As Boolean) As clsAct
        mAct = Nothing
        mstrFolder = vstrFolder
        mVF = vVF
        meintMode = menuMode.NewFileCopy
        meintDefaultLocation = veintLocation
        If meintDefaultLocation = clsFile.menuLocation.Installed Then
            modMain.UnexpectedCase("")
            meintDefaultLocation = clsFile.menuLocation.Common
        End If
        modForms.SetFrmTitle(Me, modForms.genuForm.FileInfo, modCommonVar.Tx(modMain.Ty("Neue V+datei erstellen (Vorlage: '~1')§08510§"), vstrSourceFileBase))
        lblCatTransfer.Text = modCommonVar.Tx(modMain.Ty("Zusatzkategorien von '~1' übertragen§08511§"), vstrSourceFileBase)
        Return CallShowCommon(vblnFromFrame, vblnSetFrameFolder)
    End Function
End Class
