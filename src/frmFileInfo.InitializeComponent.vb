#Region "Imports"

Imports Vokabeltrainer.ConstantsFormsDialogs
Imports Vokabeltrainer.ConstantsLanguages
Imports Vokabeltrainer.ModuleFunctions
Imports Vokabeltrainer.ModuleGeneral
Imports Vokabeltrainer.ModulePaths

#End Region 'Imports

Partial Friend Class frmFileInfo
    Inherits System.Windows.Forms.Form

#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.cboMainCS_0 = New System.Windows.Forms.ComboBox
        Me.cmdIndexCreate = New System.Windows.Forms.Button
        Me.cboAlignMirror_2 = New System.Windows.Forms.ComboBox
        Me.cboAlignMirror_1 = New System.Windows.Forms.ComboBox
        Me.cboIMESupport_2 = New System.Windows.Forms.ComboBox
        Me.cboIMESupport_1 = New System.Windows.Forms.ComboBox
        Me.cboStyFile = New System.Windows.Forms.ComboBox
        Me.chkCategory_3 = New System.Windows.Forms.CheckBox
        Me.chkEnterAuthor = New System.Windows.Forms.CheckBox
        Me.optLocationCommon = New System.Windows.Forms.RadioButton
        Me.optLocationPrivate = New System.Windows.Forms.RadioButton
        Me.cmdMediaSourceDelete_1 = New System.Windows.Forms.Button
        Me.cmdMediaSourceDelete_2 = New System.Windows.Forms.Button
        Me.lblAutoRigAndPuzWrd1 = New System.Windows.Forms.Label
        Me.lblAutoRigAndPuzPhr1 = New System.Windows.Forms.Label
        Me.lblAutoRigAndPuzPhr2 = New System.Windows.Forms.Label
        Me.lblAutoRigAndPuzWrd2 = New System.Windows.Forms.Label
        Me.lblAutoAudAndPhoPhr2 = New System.Windows.Forms.Label
        Me.lblAutoAudAndPhoWrd2 = New System.Windows.Forms.Label
        Me.lblAutoAudAndPhoPhr1 = New System.Windows.Forms.Label
        Me.lblAutoAudAndPhoWrd1 = New System.Windows.Forms.Label
        Me.optLocationInstalled = New System.Windows.Forms.RadioButton
        Me.txtResultsFolderFile = New System.Windows.Forms.TextBox
        Me.cboAddInfSymbol_2 = New System.Windows.Forms.ComboBox
        Me.cboAddInfSymbol_1 = New System.Windows.Forms.ComboBox
        Me.tabInfo = New System.Windows.Forms.TabControl
        Me.tpgLang = New System.Windows.Forms.TabPage
        Me.pnlLangMain = New System.Windows.Forms.Panel
        Me.txtLangCaption_2 = New System.Windows.Forms.TextBox
        Me.txtLangCaption_1 = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.cboTargetGroup = New System.Windows.Forms.ComboBox
        Me.cboStandardFolder = New System.Windows.Forms.ComboBox
        Me.lblStandardFolderCapt = New System.Windows.Forms.Label
        Me.lblLang = New System.Windows.Forms.Label
        Me.lblTargetGroupCapt = New System.Windows.Forms.Label
        Me.cboLang_1 = New System.Windows.Forms.ComboBox
        Me.cboLang_2 = New System.Windows.Forms.ComboBox
        Me.pnlMedia = New System.Windows.Forms.Panel
        Me.cboUseMediaCollsTxt_2 = New System.Windows.Forms.ComboBox
        Me.cboUseMediaCollsVid_2 = New System.Windows.Forms.ComboBox
        Me.cboHAPILang_2 = New System.Windows.Forms.ComboBox
        Me.cboUseMediaCollsAud_2 = New System.Windows.Forms.ComboBox
        Me.cboUseMediaCollsPic_2 = New System.Windows.Forms.ComboBox
        Me.cboUseMediaCollsPho_2 = New System.Windows.Forms.ComboBox
        Me.cboUseMediaCollsTxt_1 = New System.Windows.Forms.ComboBox
        Me.cboHAPILang_1 = New System.Windows.Forms.ComboBox
        Me.cboUseMediaCollsAud_1 = New System.Windows.Forms.ComboBox
        Me.cboUseMediaCollsPho_1 = New System.Windows.Forms.ComboBox
        Me.cboUseMediaCollsVid_1 = New System.Windows.Forms.ComboBox
        Me.cboUseMediaCollsPic_1 = New System.Windows.Forms.ComboBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.lblHAPILang = New System.Windows.Forms.Label
        Me.lblUseMediaCollsAud = New System.Windows.Forms.Label
        Me.lblUseMediaCollsPho = New System.Windows.Forms.Label
        Me.lblUseMediaCollsTxt = New System.Windows.Forms.Label
        Me.lblUseMediaCollsVid = New System.Windows.Forms.Label
        Me.lblUseMediaCollsPic = New System.Windows.Forms.Label
        Me.tpgInput = New System.Windows.Forms.TabPage
        Me.pnlVocCapt = New System.Windows.Forms.Panel
        Me.cboVocCaptPhr_2 = New System.Windows.Forms.ComboBox
        Me.cboVocCaptPhr_1 = New System.Windows.Forms.ComboBox
        Me.lblVocCaptAddPhr = New System.Windows.Forms.Label
        Me.lblVocCaptLang1 = New System.Windows.Forms.Label
        Me.cboVocCaptAddInf_2 = New System.Windows.Forms.ComboBox
        Me.cboVocCaptAddInf_1 = New System.Windows.Forms.ComboBox
        Me.cboVocCaptComment_2 = New System.Windows.Forms.ComboBox
        Me.cboVocCaptComment_1 = New System.Windows.Forms.ComboBox
        Me.cboVocCaptForm_2 = New System.Windows.Forms.ComboBox
        Me.cboVocCaptForm_1 = New System.Windows.Forms.ComboBox
        Me.lblVocCaptAddInf = New System.Windows.Forms.Label
        Me.lblVocCaptComment = New System.Windows.Forms.Label
        Me.lblVocCaptTitle = New System.Windows.Forms.Label
        Me.lblVocCaptLang2 = New System.Windows.Forms.Label
        Me.lblVocCaptForm = New System.Windows.Forms.Label
        Me.pnlDefSty = New System.Windows.Forms.Panel
        Me.lblDefStyLang_1 = New System.Windows.Forms.Label
        Me.cboDefStyAddInf_2 = New System.Windows.Forms.ComboBox
        Me.cboDefStyAddInf_1 = New System.Windows.Forms.ComboBox
        Me.cboDefStyPhr_2 = New System.Windows.Forms.ComboBox
        Me.cboDefStyPhr_1 = New System.Windows.Forms.ComboBox
        Me.cboDefStyWrd_2 = New System.Windows.Forms.ComboBox
        Me.cboDefStyWrd_1 = New System.Windows.Forms.ComboBox
        Me.lblDefStyAddInf = New System.Windows.Forms.Label
        Me.lblDefStyPhr = New System.Windows.Forms.Label
        Me.lblDefStyTitle = New System.Windows.Forms.Label
        Me.lblDefStyLang_2 = New System.Windows.Forms.Label
        Me.lblDefStyWrd = New System.Windows.Forms.Label
        Me.pnlInput = New System.Windows.Forms.Panel
        Me.lblAddInfSymbol = New System.Windows.Forms.Label
        Me.lblInputLang2 = New System.Windows.Forms.Label
        Me.lblInputLang1 = New System.Windows.Forms.Label
        Me.txtSpecialChar_2 = New System.Windows.Forms.TextBox
        Me.cboMainCS_2 = New System.Windows.Forms.ComboBox
        Me.cboMainCS_1 = New System.Windows.Forms.ComboBox
        Me.txtSpecialChar_1 = New System.Windows.Forms.TextBox
        Me.lblInputTitle = New System.Windows.Forms.Label
        Me.lblIMESupport = New System.Windows.Forms.Label
        Me.lblAlignMirror = New System.Windows.Forms.Label
        Me.lblMainCS = New System.Windows.Forms.Label
        Me.lblMainCharSet = New System.Windows.Forms.Label
        Me.lblSpecialChar = New System.Windows.Forms.Label
        Me.pnlSty = New System.Windows.Forms.Panel
        Me.lblStyInfo = New System.Windows.Forms.Label
        Me.tpgCat = New System.Windows.Forms.TabPage
        Me.pnlCatTransfer = New System.Windows.Forms.Panel
        Me.cmdCatTransferContentNone = New System.Windows.Forms.Button
        Me.cmdCatTransferContentAll = New System.Windows.Forms.Button
        Me.cmdCatTransferNameNone = New System.Windows.Forms.Button
        Me.cmdCatTransferNameAll = New System.Windows.Forms.Button
        Me.lblCatTransferContent = New System.Windows.Forms.Label
        Me.lblCatTransferName = New System.Windows.Forms.Label
        Me.lstCatTransferContent = New System.Windows.Forms.CheckedListBox
        Me.lstCatTransferName = New System.Windows.Forms.CheckedListBox
        Me.lblCatTransfer = New System.Windows.Forms.Label
        Me.pnlCatCreate = New System.Windows.Forms.Panel
        Me.lblTipp = New System.Windows.Forms.Label
        Me.lblWarning = New System.Windows.Forms.Label
        Me.lblCatCreate = New System.Windows.Forms.Label
        Me.lblCatInfo = New System.Windows.Forms.Label
        Me.lblCreateCatInfo = New System.Windows.Forms.Label
        Me.chkCategory_0 = New System.Windows.Forms.CheckBox
        Me.chkCategory_2 = New System.Windows.Forms.CheckBox
        Me.chkCategory_5 = New System.Windows.Forms.CheckBox
        Me.chkCategory_6 = New System.Windows.Forms.CheckBox
        Me.chkCategory_4 = New System.Windows.Forms.CheckBox
        Me.chkCategory_1 = New System.Windows.Forms.CheckBox
        Me.tpgMed = New System.Windows.Forms.TabPage
        Me.lstMediaSource_2 = New System.Windows.Forms.ListBox
        Me.lstMediaSource_1 = New System.Windows.Forms.ListBox
        Me.cmdMediaSourceDestForNew_2 = New System.Windows.Forms.Button
        Me.cmdMediaSourceDestForNew_1 = New System.Windows.Forms.Button
        Me.cmdMediaSourceEdit_2 = New System.Windows.Forms.Button
        Me.cmdMediaSourceEdit_1 = New System.Windows.Forms.Button
        Me.cmdMediaSourceAddColl_2 = New System.Windows.Forms.Button
        Me.cmdMediaSourceAddFolder_2 = New System.Windows.Forms.Button
        Me.cmdMediaSourceAddColl_1 = New System.Windows.Forms.Button
        Me.cmdMediaSourceAddFolder_1 = New System.Windows.Forms.Button
        Me.cmdMediaSourceDown_2 = New System.Windows.Forms.Button
        Me.cmdMediaSourceDown_1 = New System.Windows.Forms.Button
        Me.cmdMediaSourceUp_2 = New System.Windows.Forms.Button
        Me.cmdMediaSourceUp_1 = New System.Windows.Forms.Button
        Me.lblMediaSourceLang_2 = New System.Windows.Forms.Label
        Me.lblMediaSourceLang_1 = New System.Windows.Forms.Label
        Me.lblMediaSourceInfo = New System.Windows.Forms.Label
        Me.lblInfoMedPath = New System.Windows.Forms.Label
        Me.tpgTrain = New System.Windows.Forms.TabPage
        Me.cmdSetUnitOptSpeakForms = New System.Windows.Forms.Button
        Me.txtEditMessage = New System.Windows.Forms.TextBox
        Me.pnlTrainCont = New System.Windows.Forms.Panel
        Me.cboTrainCont_7 = New System.Windows.Forms.ComboBox
        Me.cboTrainCont_6 = New System.Windows.Forms.ComboBox
        Me.cboTrainCont_5 = New System.Windows.Forms.ComboBox
        Me.cboTrainCont_4 = New System.Windows.Forms.ComboBox
        Me.cboTrainCont_3 = New System.Windows.Forms.ComboBox
        Me.cboTrainCont_2 = New System.Windows.Forms.ComboBox
        Me.cboTrainCont_1 = New System.Windows.Forms.ComboBox
        Me.cboTrainCont_0 = New System.Windows.Forms.ComboBox
        Me.chkShowEditMessage = New System.Windows.Forms.CheckBox
        Me.lblFurtherSettings = New System.Windows.Forms.Label
        Me.chkTableOrientationVertical = New System.Windows.Forms.CheckBox
        Me.cmdSetUnitOptForms = New System.Windows.Forms.Button
        Me.cmdSetUnitOptTranslation = New System.Windows.Forms.Button
        Me.cmdSetUnitOptAncient = New System.Windows.Forms.Button
        Me.cmdSetUnitOptModern = New System.Windows.Forms.Button
        Me.lblTrainCont = New System.Windows.Forms.Label
        Me.lblPhrCont1 = New System.Windows.Forms.Label
        Me.lblPhrCont0 = New System.Windows.Forms.Label
        Me.lblWrdCont1 = New System.Windows.Forms.Label
        Me.lblWrdCont0 = New System.Windows.Forms.Label
        Me.lblTrainType = New System.Windows.Forms.Label
        Me.lblWrdDictCont0 = New System.Windows.Forms.Label
        Me.lblWrdDictCont1 = New System.Windows.Forms.Label
        Me.lblPhrDictCont0 = New System.Windows.Forms.Label
        Me.lblPhrDictCont1 = New System.Windows.Forms.Label
        Me.cmdStopSuggestion = New System.Windows.Forms.Button
        Me.picStatus = New System.Windows.Forms.PictureBox
        Me.cmdSuggestion = New System.Windows.Forms.Button
        Me.lstTrainType = New System.Windows.Forms.CheckedListBox
        Me.tpgAuto = New System.Windows.Forms.TabPage
        Me.txtAutoAudAndPhoReplace_2 = New System.Windows.Forms.TextBox
        Me.chkAutoAudAndPhoReplacePhr_2 = New System.Windows.Forms.CheckBox
        Me.chkAutoAudAndPhoReplaceWrd_2 = New System.Windows.Forms.CheckBox
        Me.txtAutoAudAndPhoReplace_1 = New System.Windows.Forms.TextBox
        Me.chkAutoAudAndPhoReplacePhr_1 = New System.Windows.Forms.CheckBox
        Me.chkAutoAudAndPhoReplaceWrd_1 = New System.Windows.Forms.CheckBox
        Me.lblAutoAudAndPhoReplace = New System.Windows.Forms.Label
        Me.txtAutoRigAndPuzReplace_2 = New System.Windows.Forms.TextBox
        Me.chkAutoRigAndPuzReplacePhr_2 = New System.Windows.Forms.CheckBox
        Me.chkAutoRigAndPuzReplaceWrd_2 = New System.Windows.Forms.CheckBox
        Me.txtAutoRigAndPuzReplace_1 = New System.Windows.Forms.TextBox
        Me.chkAutoRigAndPuzReplacePhr_1 = New System.Windows.Forms.CheckBox
        Me.chkAutoRigAndPuzReplaceWrd_1 = New System.Windows.Forms.CheckBox
        Me.lblAutoRigAndPuzReplace = New System.Windows.Forms.Label
        Me.cboAutoRigUseInf_2 = New System.Windows.Forms.ComboBox
        Me.cboAutoRigUseInf_1 = New System.Windows.Forms.ComboBox
        Me.lblAutoRigUseInf = New System.Windows.Forms.Label
        Me.txtAutoAudAndPhoDelStyles_2 = New System.Windows.Forms.TextBox
        Me.txtAutoAudAndPhoDelBracks_2 = New System.Windows.Forms.TextBox
        Me.txtAutoAudAndPhoDelSuffix_2 = New System.Windows.Forms.TextBox
        Me.txtAutoAudAndPhoDelPrefix_2 = New System.Windows.Forms.TextBox
        Me.txtAutoRigAndPuzDelStyles_2 = New System.Windows.Forms.TextBox
        Me.txtAutoRigAndPuzDelBracks_2 = New System.Windows.Forms.TextBox
        Me.txtAutoRigAndPuzDelSuffix_2 = New System.Windows.Forms.TextBox
        Me.txtAutoRigAndPuzDelPrefix_2 = New System.Windows.Forms.TextBox
        Me.lblAutoAudAndPhoLang2 = New System.Windows.Forms.Label
        Me.lblAutoRigAndPuzLang2 = New System.Windows.Forms.Label
        Me.chkAutoAudAndPhoDelStylesPhr_2 = New System.Windows.Forms.CheckBox
        Me.chkAutoAudAndPhoDelBracksPhr_2 = New System.Windows.Forms.CheckBox
        Me.chkAutoAudAndPhoDelSuffixPhr_2 = New System.Windows.Forms.CheckBox
        Me.chkAutoAudAndPhoDelPrefixPhr_2 = New System.Windows.Forms.CheckBox
        Me.chkAutoRigAndPuzDelStylesPhr_2 = New System.Windows.Forms.CheckBox
        Me.chkAutoRigAndPuzDelBracksPhr_2 = New System.Windows.Forms.CheckBox
        Me.chkAutoRigAndPuzDelSuffixPhr_2 = New System.Windows.Forms.CheckBox
        Me.chkAutoRigAndPuzDelPrefixPhr_2 = New System.Windows.Forms.CheckBox
        Me.chkAutoAudAndPhoDelStylesWrd_2 = New System.Windows.Forms.CheckBox
        Me.chkAutoAudAndPhoDelBracksWrd_2 = New System.Windows.Forms.CheckBox
        Me.chkAutoAudAndPhoDelSuffixWrd_2 = New System.Windows.Forms.CheckBox
        Me.chkAutoAudAndPhoDelPrefixWrd_2 = New System.Windows.Forms.CheckBox
        Me.chkAutoRigAndPuzDelStylesWrd_2 = New System.Windows.Forms.CheckBox
        Me.chkAutoRigAndPuzDelBracksWrd_2 = New System.Windows.Forms.CheckBox
        Me.chkAutoRigAndPuzDelSuffixWrd_2 = New System.Windows.Forms.CheckBox
        Me.chkAutoRigAndPuzDelPrefixWrd_2 = New System.Windows.Forms.CheckBox
        Me.txtAutoAudAndPhoDelStyles_1 = New System.Windows.Forms.TextBox
        Me.txtAutoAudAndPhoDelBracks_1 = New System.Windows.Forms.TextBox
        Me.txtAutoAudAndPhoDelSuffix_1 = New System.Windows.Forms.TextBox
        Me.txtAutoAudAndPhoDelPrefix_1 = New System.Windows.Forms.TextBox
        Me.txtAutoRigAndPuzDelStyles_1 = New System.Windows.Forms.TextBox
        Me.txtAutoRigAndPuzDelBracks_1 = New System.Windows.Forms.TextBox
        Me.txtAutoRigAndPuzDelSuffix_1 = New System.Windows.Forms.TextBox
        Me.txtAutoRigAndPuzDelPrefix_1 = New System.Windows.Forms.TextBox
        Me.lblAutoAudAndPhoLang1 = New System.Windows.Forms.Label
        Me.lblAutoRigAndPuzLang1 = New System.Windows.Forms.Label
        Me.chkAutoAudAndPhoDelStylesPhr_1 = New System.Windows.Forms.CheckBox
        Me.chkAutoAudAndPhoDelBracksPhr_1 = New System.Windows.Forms.CheckBox
        Me.chkAutoAudAndPhoDelSuffixPhr_1 = New System.Windows.Forms.CheckBox
        Me.chkAutoAudAndPhoDelPrefixPhr_1 = New System.Windows.Forms.CheckBox
        Me.chkAutoRigAndPuzDelStylesPhr_1 = New System.Windows.Forms.CheckBox
        Me.chkAutoRigAndPuzDelBracksPhr_1 = New System.Windows.Forms.CheckBox
        Me.chkAutoRigAndPuzDelSuffixPhr_1 = New System.Windows.Forms.CheckBox
        Me.chkAutoRigAndPuzDelPrefixPhr_1 = New System.Windows.Forms.CheckBox
        Me.chkAutoAudAndPhoDelStylesWrd_1 = New System.Windows.Forms.CheckBox
        Me.chkAutoAudAndPhoDelBracksWrd_1 = New System.Windows.Forms.CheckBox
        Me.chkAutoAudAndPhoDelSuffixWrd_1 = New System.Windows.Forms.CheckBox
        Me.chkAutoAudAndPhoDelPrefixWrd_1 = New System.Windows.Forms.CheckBox
        Me.chkAutoRigAndPuzDelStylesWrd_1 = New System.Windows.Forms.CheckBox
        Me.chkAutoRigAndPuzDelBracksWrd_1 = New System.Windows.Forms.CheckBox
        Me.chkAutoRigAndPuzDelSuffixWrd_1 = New System.Windows.Forms.CheckBox
        Me.chkAutoRigAndPuzDelPrefixWrd_1 = New System.Windows.Forms.CheckBox
        Me.lblAutoTextInfo = New System.Windows.Forms.Label
        Me.lblAuto = New System.Windows.Forms.Label
        Me.lblAutoAudAndPhoDelStyles = New System.Windows.Forms.Label
        Me.lblAutoAudAndPhoDelBracks = New System.Windows.Forms.Label
        Me.lblAutoAudAndPhoDelSuffix = New System.Windows.Forms.Label
        Me.lblAutoAudAndPhoDelPrefix = New System.Windows.Forms.Label
        Me.lblAutoRigAndPuzDelStyles = New System.Windows.Forms.Label
        Me.lblAutoRigAndPuzDelBracks = New System.Windows.Forms.Label
        Me.lblAutoRigAndPuzDelSuffix = New System.Windows.Forms.Label
        Me.lblAutoRigAndPuzDelPrefix = New System.Windows.Forms.Label
        Me.lblAutoAudAndPho = New System.Windows.Forms.Label
        Me.lblAutoRigAndPuz = New System.Windows.Forms.Label
        Me.tpgSort = New System.Windows.Forms.TabPage
        Me.cboChapter_1 = New System.Windows.Forms.ComboBox
        Me.cboChapter_0 = New System.Windows.Forms.ComboBox
        Me.cboChapter_3 = New System.Windows.Forms.ComboBox
        Me.cboChapter_2 = New System.Windows.Forms.ComboBox
        Me.lblSetSortCapt = New System.Windows.Forms.Label
        Me.lblSortCapt = New System.Windows.Forms.Label
        Me.pnlIndex = New System.Windows.Forms.Panel
        Me.lblIndexStatus = New System.Windows.Forms.Label
        Me.lblIndexTitle = New System.Windows.Forms.Label
        Me.lblSetSortTutCapt = New System.Windows.Forms.Label
        Me.lblChapterCapt = New System.Windows.Forms.Label
        Me.lblSetSortTut = New System.Windows.Forms.Label
        Me.lblSetSort = New System.Windows.Forms.Label
        Me.lblFilterSort = New System.Windows.Forms.Label
        Me.cmdSortTut = New System.Windows.Forms.Button
        Me.cmdSort = New System.Windows.Forms.Button
        Me.cboFilterSort = New System.Windows.Forms.ComboBox
        Me.tpgInfo = New System.Windows.Forms.TabPage
        Me.cmdChangeResultsFile = New System.Windows.Forms.Button
        Me.lblResultsFolderFile = New System.Windows.Forms.Label
        Me.rtfAbbrev = New System.Windows.Forms.RichTextBox
        Me.txtPath = New System.Windows.Forms.TextBox
        Me.txtComm = New System.Windows.Forms.TextBox
        Me.txtContent = New System.Windows.Forms.TextBox
        Me.txtCopyright = New System.Windows.Forms.TextBox
        Me.txtAuthor = New System.Windows.Forms.TextBox
        Me.lblDateTime = New System.Windows.Forms.Label
        Me.lblComm = New System.Windows.Forms.Label
        Me.lblPathCapt = New System.Windows.Forms.Label
        Me.lblAbbrev = New System.Windows.Forms.Label
        Me.lblContent = New System.Windows.Forms.Label
        Me.lblCopyright = New System.Windows.Forms.Label
        Me.lblAuthor = New System.Windows.Forms.Label
        Me.tpgStat = New System.Windows.Forms.TabPage
        Me.lvwStat = New System.Windows.Forms.ListView
        Me.lblStatCount = New System.Windows.Forms.Label
        Me.txtName = New System.Windows.Forms.TextBox
        Me.txtFolder = New System.Windows.Forms.TextBox
        Me.cboAuthorType = New System.Windows.Forms.ComboBox
        Me.chkForDemo = New System.Windows.Forms.CheckBox
        Me.lblFolder = New System.Windows.Forms.Label
        Me.lblName = New System.Windows.Forms.Label
        Me.cmdCancel = New System.Windows.Forms.Button
        Me.cmdOK = New System.Windows.Forms.Button
        Me.pnlUpper = New System.Windows.Forms.Panel
        Me.lblAncientLangName = New System.Windows.Forms.Label
        Me.tabInfo.SuspendLayout()
        Me.tpgLang.SuspendLayout()
        Me.pnlLangMain.SuspendLayout()
        Me.pnlMedia.SuspendLayout()
        Me.tpgInput.SuspendLayout()
        Me.pnlVocCapt.SuspendLayout()
        Me.pnlDefSty.SuspendLayout()
        Me.pnlInput.SuspendLayout()
        Me.pnlSty.SuspendLayout()
        Me.tpgCat.SuspendLayout()
        Me.pnlCatTransfer.SuspendLayout()
        Me.pnlCatCreate.SuspendLayout()
        Me.tpgMed.SuspendLayout()
        Me.tpgTrain.SuspendLayout()
        Me.pnlTrainCont.SuspendLayout()
        CType(Me.picStatus, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpgAuto.SuspendLayout()
        Me.tpgSort.SuspendLayout()
        Me.pnlIndex.SuspendLayout()
        Me.tpgInfo.SuspendLayout()
        Me.tpgStat.SuspendLayout()
        Me.pnlUpper.SuspendLayout()
        Me.SuspendLayout()
        '
        'cboMainCS_0
        '
        Me.cboMainCS_0.BackColor = System.Drawing.SystemColors.Window
        Me.cboMainCS_0.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboMainCS_0.DropDownHeight = 240
        Me.cboMainCS_0.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboMainCS_0.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboMainCS_0.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboMainCS_0.FormattingEnabled = True
        Me.cboMainCS_0.IntegralHeight = False
        Me.cboMainCS_0.Location = New System.Drawing.Point(536, 20)
        Me.cboMainCS_0.Name = "cboMainCS_0"
        Me.cboMainCS_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboMainCS_0.Size = New System.Drawing.Size(152, 22)
        Me.cboMainCS_0.TabIndex = 7
        Me.ToolTip1.SetToolTip(Me.cboMainCS_0, "Bitte stellen Sie hier ein, welches Skript für die V+tabelle im Menü 'Bearbeiten /" & _
                " V+liste', Registerkarte 'Tabelle' verwendet werden soll§01242§")
        '
        'cmdIndexCreate
        '
        Me.cmdIndexCreate.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdIndexCreate.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdIndexCreate.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdIndexCreate.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdIndexCreate.Location = New System.Drawing.Point(248, 32)
        Me.cmdIndexCreate.Name = "cmdIndexCreate"
        Me.cmdIndexCreate.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdIndexCreate.Size = New System.Drawing.Size(153, 23)
        Me.cmdIndexCreate.TabIndex = 4
        Me.cmdIndexCreate.Text = "Index neu erstellen§01243§"
        Me.ToolTip1.SetToolTip(Me.cmdIndexCreate, "Hinweis: Wenn Sie die V+datei in der Wörterbuch-Funktion aktivieren, wird der Ind" & _
                "ex beim ersten Suchvorgang automatisch erstellt bzw. aktualisiert§01244§")
        Me.cmdIndexCreate.UseVisualStyleBackColor = False
        '
        'cboAlignMirror_2
        '
        Me.cboAlignMirror_2.BackColor = System.Drawing.SystemColors.Window
        Me.cboAlignMirror_2.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboAlignMirror_2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboAlignMirror_2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboAlignMirror_2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboAlignMirror_2.FormattingEnabled = True
        Me.cboAlignMirror_2.Location = New System.Drawing.Point(360, 89)
        Me.cboAlignMirror_2.Name = "cboAlignMirror_2"
        Me.cboAlignMirror_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboAlignMirror_2.Size = New System.Drawing.Size(152, 22)
        Me.cboAlignMirror_2.TabIndex = 16
        Me.ToolTip1.SetToolTip(Me.cboAlignMirror_2, "Mit 'gespiegelt' wird die in den Optionen eingestellte Ausrichtung (rechts-/links" & _
                "bündig) für diese Sprache (z.B. Hebräisch) automatisch umgedreht§01245§")
        '
        'cboAlignMirror_1
        '
        Me.cboAlignMirror_1.BackColor = System.Drawing.SystemColors.Window
        Me.cboAlignMirror_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboAlignMirror_1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboAlignMirror_1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboAlignMirror_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboAlignMirror_1.FormattingEnabled = True
        Me.cboAlignMirror_1.Location = New System.Drawing.Point(200, 89)
        Me.cboAlignMirror_1.Name = "cboAlignMirror_1"
        Me.cboAlignMirror_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboAlignMirror_1.Size = New System.Drawing.Size(152, 22)
        Me.cboAlignMirror_1.TabIndex = 15
        Me.ToolTip1.SetToolTip(Me.cboAlignMirror_1, "Mit 'gespiegelt' wird die in den Optionen eingestellte Ausrichtung (rechts-/links" & _
                "bündig) für diese Sprache (z.B. Hebräisch) automatisch umgedreht§01246§")
        '
        'cboIMESupport_2
        '
        Me.cboIMESupport_2.BackColor = System.Drawing.SystemColors.Window
        Me.cboIMESupport_2.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboIMESupport_2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboIMESupport_2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboIMESupport_2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboIMESupport_2.FormattingEnabled = True
        Me.cboIMESupport_2.Location = New System.Drawing.Point(360, 66)
        Me.cboIMESupport_2.Name = "cboIMESupport_2"
        Me.cboIMESupport_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboIMESupport_2.Size = New System.Drawing.Size(152, 22)
        Me.cboIMESupport_2.TabIndex = 13
        Me.ToolTip1.SetToolTip(Me.cboIMESupport_2, "Aktivieren Sie diese Funktion nur für Chinesisch, Japanisch oder Koreanisch, wenn" & _
                " Sie zur Eingabe IME (Input Method Editor) verwenden§01247§")
        '
        'cboIMESupport_1
        '
        Me.cboIMESupport_1.BackColor = System.Drawing.SystemColors.Window
        Me.cboIMESupport_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboIMESupport_1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboIMESupport_1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboIMESupport_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboIMESupport_1.FormattingEnabled = True
        Me.cboIMESupport_1.Location = New System.Drawing.Point(200, 66)
        Me.cboIMESupport_1.Name = "cboIMESupport_1"
        Me.cboIMESupport_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboIMESupport_1.Size = New System.Drawing.Size(152, 22)
        Me.cboIMESupport_1.TabIndex = 12
        Me.ToolTip1.SetToolTip(Me.cboIMESupport_1, "Aktivieren Sie diese Funktion nur für Chinesisch, Japanisch oder Koreanisch, wenn" & _
                " Sie zur Eingabe IME (Input Method Editor) verwenden§01248§")
        '
        'cboStyFile
        '
        Me.cboStyFile.BackColor = System.Drawing.SystemColors.Window
        Me.cboStyFile.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboStyFile.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboStyFile.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboStyFile.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboStyFile.FormattingEnabled = True
        Me.cboStyFile.Location = New System.Drawing.Point(280, 5)
        Me.cboStyFile.Name = "cboStyFile"
        Me.cboStyFile.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboStyFile.Size = New System.Drawing.Size(152, 22)
        Me.cboStyFile.Sorted = True
        Me.cboStyFile.TabIndex = 1
        Me.ToolTip1.SetToolTip(Me.cboStyFile, "Schriftstil-Einstellungen aus dem Menü 'Bearbeiten / Schriftstile', Registerkarte" & _
                " 'Datei'§01249§")
        '
        'chkCategory_3
        '
        Me.chkCategory_3.AutoSize = True
        Me.chkCategory_3.BackColor = System.Drawing.SystemColors.Highlight
        Me.chkCategory_3.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkCategory_3.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkCategory_3.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.chkCategory_3.Location = New System.Drawing.Point(32, 136)
        Me.chkCategory_3.Name = "chkCategory_3"
        Me.chkCategory_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkCategory_3.Size = New System.Drawing.Size(124, 18)
        Me.chkCategory_3.TabIndex = 5
        Me.chkCategory_3.Text = "Wortschatz§01250§"
        Me.ToolTip1.SetToolTip(Me.chkCategory_3, "Wortschatz: z.B. Grund- / Aufbau- / Spezialwortschatz§01251§")
        Me.chkCategory_3.UseVisualStyleBackColor = False
        '
        'chkEnterAuthor
        '
        Me.chkEnterAuthor.AutoSize = True
        Me.chkEnterAuthor.BackColor = System.Drawing.SystemColors.Highlight
        Me.chkEnterAuthor.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkEnterAuthor.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkEnterAuthor.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.chkEnterAuthor.Location = New System.Drawing.Point(128, 60)
        Me.chkEnterAuthor.Name = "chkEnterAuthor"
        Me.chkEnterAuthor.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkEnterAuthor.Size = New System.Drawing.Size(460, 18)
        Me.chkEnterAuthor.TabIndex = 5
        Me.chkEnterAuthor.Text = "Anwender-Kürzel bei der V+eingabe in die Zusatzkategorie 'Bearbeiter' eintragen§0" & _
            "1252§"
        Me.ToolTip1.SetToolTip(Me.chkEnterAuthor, "Aktivieren Sie diese Option, wenn diese V+datei von mehreren Anwendern erweitert u" & _
                "nd bearbeitet wird§01253§")
        Me.chkEnterAuthor.UseVisualStyleBackColor = False
        '
        'optLocationCommon
        '
        Me.optLocationCommon.AutoSize = True
        Me.optLocationCommon.BackColor = System.Drawing.SystemColors.Highlight
        Me.optLocationCommon.Checked = True
        Me.optLocationCommon.Cursor = System.Windows.Forms.Cursors.Default
        Me.optLocationCommon.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optLocationCommon.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.optLocationCommon.Location = New System.Drawing.Point(368, 20)
        Me.optLocationCommon.Name = "optLocationCommon"
        Me.optLocationCommon.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optLocationCommon.Size = New System.Drawing.Size(114, 18)
        Me.optLocationCommon.TabIndex = 5
        Me.optLocationCommon.TabStop = True
        Me.optLocationCommon.Text = "&Öffentlich§01254§"
        Me.ToolTip1.SetToolTip(Me.optLocationCommon, "Öffentliche Dateien stehen allen Anwendern auf diesem System zur Verfügung§01255§" & _
                "")
        Me.optLocationCommon.UseVisualStyleBackColor = False
        '
        'optLocationPrivate
        '
        Me.optLocationPrivate.AutoSize = True
        Me.optLocationPrivate.BackColor = System.Drawing.SystemColors.Highlight
        Me.optLocationPrivate.Cursor = System.Windows.Forms.Cursors.Default
        Me.optLocationPrivate.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optLocationPrivate.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.optLocationPrivate.Location = New System.Drawing.Point(368, 36)
        Me.optLocationPrivate.Name = "optLocationPrivate"
        Me.optLocationPrivate.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optLocationPrivate.Size = New System.Drawing.Size(117, 18)
        Me.optLocationPrivate.TabIndex = 6
        Me.optLocationPrivate.Text = "Persönlich§01256§"
        Me.ToolTip1.SetToolTip(Me.optLocationPrivate, "Auf persönliche V+dateien haben nur Sie Zugriff§01257§")
        Me.optLocationPrivate.UseVisualStyleBackColor = False
        '
        'cmdMediaSourceDelete_1
        '
        Me.cmdMediaSourceDelete_1.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdMediaSourceDelete_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdMediaSourceDelete_1.Enabled = False
        Me.cmdMediaSourceDelete_1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdMediaSourceDelete_1.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdMediaSourceDelete_1.Location = New System.Drawing.Point(464, 168)
        Me.cmdMediaSourceDelete_1.Name = "cmdMediaSourceDelete_1"
        Me.cmdMediaSourceDelete_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdMediaSourceDelete_1.Size = New System.Drawing.Size(80, 25)
        Me.cmdMediaSourceDelete_1.TabIndex = 8
        Me.cmdMediaSourceDelete_1.Text = "{{Media-Sammlung}} Entfernen§01258§"
        Me.ToolTip1.SetToolTip(Me.cmdMediaSourceDelete_1, "Entfernt den Verweis auf einen Ordner oder eine Sammlung. Der Ordner bzw. die Sam" & _
                "mlung selbst wird nicht gelöscht.§01259§")
        Me.cmdMediaSourceDelete_1.UseVisualStyleBackColor = False
        '
        'cmdMediaSourceDelete_2
        '
        Me.cmdMediaSourceDelete_2.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdMediaSourceDelete_2.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdMediaSourceDelete_2.Enabled = False
        Me.cmdMediaSourceDelete_2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdMediaSourceDelete_2.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdMediaSourceDelete_2.Location = New System.Drawing.Point(464, 336)
        Me.cmdMediaSourceDelete_2.Name = "cmdMediaSourceDelete_2"
        Me.cmdMediaSourceDelete_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdMediaSourceDelete_2.Size = New System.Drawing.Size(80, 25)
        Me.cmdMediaSourceDelete_2.TabIndex = 17
        Me.cmdMediaSourceDelete_2.Text = "{{Media-Sammlung}} Entfernen§01260§"
        Me.ToolTip1.SetToolTip(Me.cmdMediaSourceDelete_2, "Entfernt den Verweis auf einen Ordner oder eine Sammlung. Der Ordner bzw. die Sam" & _
                "mlung selbst wird nicht gelöscht.§01261§")
        Me.cmdMediaSourceDelete_2.UseVisualStyleBackColor = False
        '
        'lblAutoRigAndPuzWrd1
        '
        Me.lblAutoRigAndPuzWrd1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAutoRigAndPuzWrd1.Location = New System.Drawing.Point(296, 48)
        Me.lblAutoRigAndPuzWrd1.Name = "lblAutoRigAndPuzWrd1"
        Me.lblAutoRigAndPuzWrd1.Size = New System.Drawing.Size(16, 16)
        Me.lblAutoRigAndPuzWrd1.TabIndex = 2
        Me.lblAutoRigAndPuzWrd1.Text = "V"
        Me.ToolTip1.SetToolTip(Me.lblAutoRigAndPuzWrd1, "V+n{{keywords}} (= Stichwörter)§01262§")
        '
        'lblAutoRigAndPuzPhr1
        '
        Me.lblAutoRigAndPuzPhr1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAutoRigAndPuzPhr1.Location = New System.Drawing.Point(312, 48)
        Me.lblAutoRigAndPuzPhr1.Name = "lblAutoRigAndPuzPhr1"
        Me.lblAutoRigAndPuzPhr1.Size = New System.Drawing.Size(16, 16)
        Me.lblAutoRigAndPuzPhr1.TabIndex = 3
        Me.lblAutoRigAndPuzPhr1.Text = "S{{ätze}}§01263§"
        Me.ToolTip1.SetToolTip(Me.lblAutoRigAndPuzPhr1, "Sätze§01264§")
        '
        'lblAutoRigAndPuzPhr2
        '
        Me.lblAutoRigAndPuzPhr2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAutoRigAndPuzPhr2.Location = New System.Drawing.Point(528, 48)
        Me.lblAutoRigAndPuzPhr2.Name = "lblAutoRigAndPuzPhr2"
        Me.lblAutoRigAndPuzPhr2.Size = New System.Drawing.Size(16, 16)
        Me.lblAutoRigAndPuzPhr2.TabIndex = 6
        Me.lblAutoRigAndPuzPhr2.Text = "S{{ätze}}§01265§"
        Me.ToolTip1.SetToolTip(Me.lblAutoRigAndPuzPhr2, "Sätze§01266§")
        '
        'lblAutoRigAndPuzWrd2
        '
        Me.lblAutoRigAndPuzWrd2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAutoRigAndPuzWrd2.Location = New System.Drawing.Point(512, 48)
        Me.lblAutoRigAndPuzWrd2.Name = "lblAutoRigAndPuzWrd2"
        Me.lblAutoRigAndPuzWrd2.Size = New System.Drawing.Size(16, 16)
        Me.lblAutoRigAndPuzWrd2.TabIndex = 5
        Me.lblAutoRigAndPuzWrd2.Text = "V{{okabeln = keywords}}§01267§"
        Me.ToolTip1.SetToolTip(Me.lblAutoRigAndPuzWrd2, "V+n{{keywords}} (= Stichwörter)§01268§")
        '
        'lblAutoAudAndPhoPhr2
        '
        Me.lblAutoAudAndPhoPhr2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAutoAudAndPhoPhr2.Location = New System.Drawing.Point(528, 220)
        Me.lblAutoAudAndPhoPhr2.Name = "lblAutoAudAndPhoPhr2"
        Me.lblAutoAudAndPhoPhr2.Size = New System.Drawing.Size(16, 16)
        Me.lblAutoAudAndPhoPhr2.TabIndex = 51
        Me.lblAutoAudAndPhoPhr2.Text = "S{{ätze}}§01269§"
        Me.ToolTip1.SetToolTip(Me.lblAutoAudAndPhoPhr2, "Sätze§01270§")
        '
        'lblAutoAudAndPhoWrd2
        '
        Me.lblAutoAudAndPhoWrd2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAutoAudAndPhoWrd2.Location = New System.Drawing.Point(512, 220)
        Me.lblAutoAudAndPhoWrd2.Name = "lblAutoAudAndPhoWrd2"
        Me.lblAutoAudAndPhoWrd2.Size = New System.Drawing.Size(16, 16)
        Me.lblAutoAudAndPhoWrd2.TabIndex = 50
        Me.lblAutoAudAndPhoWrd2.Text = "V{{okabeln = keywords}}§01271§"
        Me.ToolTip1.SetToolTip(Me.lblAutoAudAndPhoWrd2, "V+n{{keywords}} (= Stichwörter)§01272§")
        '
        'lblAutoAudAndPhoPhr1
        '
        Me.lblAutoAudAndPhoPhr1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAutoAudAndPhoPhr1.Location = New System.Drawing.Point(312, 220)
        Me.lblAutoAudAndPhoPhr1.Name = "lblAutoAudAndPhoPhr1"
        Me.lblAutoAudAndPhoPhr1.Size = New System.Drawing.Size(16, 16)
        Me.lblAutoAudAndPhoPhr1.TabIndex = 48
        Me.lblAutoAudAndPhoPhr1.Text = "S{{ätze}}§01273§"
        Me.ToolTip1.SetToolTip(Me.lblAutoAudAndPhoPhr1, "Sätze§01274§")
        '
        'lblAutoAudAndPhoWrd1
        '
        Me.lblAutoAudAndPhoWrd1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAutoAudAndPhoWrd1.Location = New System.Drawing.Point(296, 220)
        Me.lblAutoAudAndPhoWrd1.Name = "lblAutoAudAndPhoWrd1"
        Me.lblAutoAudAndPhoWrd1.Size = New System.Drawing.Size(16, 16)
        Me.lblAutoAudAndPhoWrd1.TabIndex = 47
        Me.lblAutoAudAndPhoWrd1.Text = "V{{okabeln = keywords}}§01275§"
        Me.ToolTip1.SetToolTip(Me.lblAutoAudAndPhoWrd1, "V+n{{keywords}} (= Stichwörter)§01276§")
        '
        'optLocationInstalled
        '
        Me.optLocationInstalled.AutoSize = True
        Me.optLocationInstalled.BackColor = System.Drawing.SystemColors.Highlight
        Me.optLocationInstalled.Cursor = System.Windows.Forms.Cursors.Default
        Me.optLocationInstalled.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optLocationInstalled.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.optLocationInstalled.Location = New System.Drawing.Point(368, 4)
        Me.optLocationInstalled.Name = "optLocationInstalled"
        Me.optLocationInstalled.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optLocationInstalled.Size = New System.Drawing.Size(119, 18)
        Me.optLocationInstalled.TabIndex = 4
        Me.optLocationInstalled.Text = "Mitgeliefert§01277§"
        Me.ToolTip1.SetToolTip(Me.optLocationInstalled, "Mitgelieferte V+dateien gehören zum Installationsumfang des Programms§01278§")
        Me.optLocationInstalled.UseVisualStyleBackColor = False
        '
        'txtResultsFolderFile
        '
        Me.txtResultsFolderFile.AcceptsReturn = True
        Me.txtResultsFolderFile.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtResultsFolderFile.BackColor = System.Drawing.SystemColors.Window
        Me.txtResultsFolderFile.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtResultsFolderFile.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtResultsFolderFile.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtResultsFolderFile.Location = New System.Drawing.Point(128, 376)
        Me.txtResultsFolderFile.MaxLength = 0
        Me.txtResultsFolderFile.Name = "txtResultsFolderFile"
        Me.txtResultsFolderFile.ReadOnly = True
        Me.txtResultsFolderFile.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtResultsFolderFile.Size = New System.Drawing.Size(592, 20)
        Me.txtResultsFolderFile.TabIndex = 15
        Me.ToolTip1.SetToolTip(Me.txtResultsFolderFile, "Unter diesem Dateinamen werden die persönlichen Einstellungen, Lernergebnisse, Le" & _
                "ktionen und Tutorien zu dieser V+datei gespeichert§06387§")
        '
        'cboAddInfSymbol_2
        '
        Me.cboAddInfSymbol_2.BackColor = System.Drawing.SystemColors.Window
        Me.cboAddInfSymbol_2.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboAddInfSymbol_2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboAddInfSymbol_2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboAddInfSymbol_2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboAddInfSymbol_2.FormattingEnabled = True
        Me.cboAddInfSymbol_2.Location = New System.Drawing.Point(360, 112)
        Me.cboAddInfSymbol_2.Name = "cboAddInfSymbol_2"
        Me.cboAddInfSymbol_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboAddInfSymbol_2.Size = New System.Drawing.Size(152, 22)
        Me.cboAddInfSymbol_2.TabIndex = 19
        Me.cboAddInfSymbol_2.Visible = False
        '
        'cboAddInfSymbol_1
        '
        Me.cboAddInfSymbol_1.BackColor = System.Drawing.SystemColors.Window
        Me.cboAddInfSymbol_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboAddInfSymbol_1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboAddInfSymbol_1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboAddInfSymbol_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboAddInfSymbol_1.FormattingEnabled = True
        Me.cboAddInfSymbol_1.Location = New System.Drawing.Point(200, 112)
        Me.cboAddInfSymbol_1.Name = "cboAddInfSymbol_1"
        Me.cboAddInfSymbol_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboAddInfSymbol_1.Size = New System.Drawing.Size(152, 22)
        Me.cboAddInfSymbol_1.TabIndex = 18
        Me.cboAddInfSymbol_1.Visible = False
        '
        'tabInfo
        '
        Me.tabInfo.Controls.Add(Me.tpgLang)
        Me.tabInfo.Controls.Add(Me.tpgInput)
        Me.tabInfo.Controls.Add(Me.tpgCat)
        Me.tabInfo.Controls.Add(Me.tpgMed)
        Me.tabInfo.Controls.Add(Me.tpgTrain)
        Me.tabInfo.Controls.Add(Me.tpgAuto)
        Me.tabInfo.Controls.Add(Me.tpgSort)
        Me.tabInfo.Controls.Add(Me.tpgInfo)
        Me.tabInfo.Controls.Add(Me.tpgStat)
        Me.tabInfo.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tabInfo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.tabInfo.ItemSize = New System.Drawing.Size(42, 18)
        Me.tabInfo.Location = New System.Drawing.Point(24, 68)
        Me.tabInfo.Name = "tabInfo"
        Me.tabInfo.SelectedIndex = 0
        Me.tabInfo.Size = New System.Drawing.Size(744, 440)
        Me.tabInfo.TabIndex = 0
        '
        'tpgLang
        '
        Me.tpgLang.BackColor = System.Drawing.SystemColors.Highlight
        Me.tpgLang.Controls.Add(Me.pnlLangMain)
        Me.tpgLang.Controls.Add(Me.pnlMedia)
        Me.tpgLang.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.tpgLang.Location = New System.Drawing.Point(4, 22)
        Me.tpgLang.Name = "tpgLang"
        Me.tpgLang.Size = New System.Drawing.Size(736, 414)
        Me.tpgLang.TabIndex = 0
        Me.tpgLang.Text = "&Sprachen§01279§"
        Me.tpgLang.UseVisualStyleBackColor = True
        '
        'pnlLangMain
        '
        Me.pnlLangMain.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlLangMain.Controls.Add(Me.lblAncientLangName)
        Me.pnlLangMain.Controls.Add(Me.txtLangCaption_2)
        Me.pnlLangMain.Controls.Add(Me.txtLangCaption_1)
        Me.pnlLangMain.Controls.Add(Me.Label1)
        Me.pnlLangMain.Controls.Add(Me.cboTargetGroup)
        Me.pnlLangMain.Controls.Add(Me.cboStandardFolder)
        Me.pnlLangMain.Controls.Add(Me.lblStandardFolderCapt)
        Me.pnlLangMain.Controls.Add(Me.lblLang)
        Me.pnlLangMain.Controls.Add(Me.lblTargetGroupCapt)
        Me.pnlLangMain.Controls.Add(Me.cboLang_1)
        Me.pnlLangMain.Controls.Add(Me.cboLang_2)
        Me.pnlLangMain.Location = New System.Drawing.Point(8, 16)
        Me.pnlLangMain.Name = "pnlLangMain"
        Me.pnlLangMain.Size = New System.Drawing.Size(720, 120)
        Me.pnlLangMain.TabIndex = 0
        '
        'txtLangCaption_2
        '
        Me.txtLangCaption_2.AcceptsReturn = True
        Me.txtLangCaption_2.BackColor = System.Drawing.SystemColors.Window
        Me.txtLangCaption_2.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtLangCaption_2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLangCaption_2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtLangCaption_2.Location = New System.Drawing.Point(360, 29)
        Me.txtLangCaption_2.MaxLength = 0
        Me.txtLangCaption_2.Name = "txtLangCaption_2"
        Me.txtLangCaption_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtLangCaption_2.Size = New System.Drawing.Size(152, 20)
        Me.txtLangCaption_2.TabIndex = 5
        '
        'txtLangCaption_1
        '
        Me.txtLangCaption_1.AcceptsReturn = True
        Me.txtLangCaption_1.BackColor = System.Drawing.SystemColors.Window
        Me.txtLangCaption_1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtLangCaption_1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLangCaption_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtLangCaption_1.Location = New System.Drawing.Point(200, 29)
        Me.txtLangCaption_1.MaxLength = 0
        Me.txtLangCaption_1.Name = "txtLangCaption_1"
        Me.txtLangCaption_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtLangCaption_1.Size = New System.Drawing.Size(152, 20)
        Me.txtLangCaption_1.TabIndex = 4
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.SystemColors.Highlight
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.Label1.Location = New System.Drawing.Point(8, 32)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(183, 14)
        Me.Label1.TabIndex = 3
        Me.Label1.Text = "Angezeigter (Sprach)name:§08269§"
        '
        'cboTargetGroup
        '
        Me.cboTargetGroup.BackColor = System.Drawing.SystemColors.Window
        Me.cboTargetGroup.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboTargetGroup.DropDownHeight = 400
        Me.cboTargetGroup.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboTargetGroup.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboTargetGroup.FormattingEnabled = True
        Me.cboTargetGroup.IntegralHeight = False
        Me.cboTargetGroup.Location = New System.Drawing.Point(280, 84)
        Me.cboTargetGroup.Name = "cboTargetGroup"
        Me.cboTargetGroup.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboTargetGroup.Size = New System.Drawing.Size(152, 22)
        Me.cboTargetGroup.TabIndex = 9
        '
        'cboStandardFolder
        '
        Me.cboStandardFolder.BackColor = System.Drawing.SystemColors.Window
        Me.cboStandardFolder.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboStandardFolder.DropDownHeight = 400
        Me.cboStandardFolder.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboStandardFolder.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboStandardFolder.FormattingEnabled = True
        Me.cboStandardFolder.IntegralHeight = False
        Me.cboStandardFolder.Location = New System.Drawing.Point(280, 60)
        Me.cboStandardFolder.Name = "cboStandardFolder"
        Me.cboStandardFolder.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboStandardFolder.Size = New System.Drawing.Size(152, 22)
        Me.cboStandardFolder.TabIndex = 7
        '
        'lblStandardFolderCapt
        '
        Me.lblStandardFolderCapt.AutoSize = True
        Me.lblStandardFolderCapt.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblStandardFolderCapt.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblStandardFolderCapt.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStandardFolderCapt.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblStandardFolderCapt.Location = New System.Drawing.Point(8, 64)
        Me.lblStandardFolderCapt.Name = "lblStandardFolderCapt"
        Me.lblStandardFolderCapt.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblStandardFolderCapt.Size = New System.Drawing.Size(269, 14)
        Me.lblStandardFolderCapt.TabIndex = 6
        Me.lblStandardFolderCapt.Text = "Fremdsprache oder Sachgebiet (= S+ordner):§07416§"
        '
        'lblLang
        '
        Me.lblLang.AutoSize = True
        Me.lblLang.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblLang.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblLang.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLang.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblLang.Location = New System.Drawing.Point(8, 8)
        Me.lblLang.Name = "lblLang"
        Me.lblLang.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblLang.Size = New System.Drawing.Size(114, 16)
        Me.lblLang.TabIndex = 0
        Me.lblLang.Text = "Sprache:§01282§"
        '
        'lblTargetGroupCapt
        '
        Me.lblTargetGroupCapt.AutoSize = True
        Me.lblTargetGroupCapt.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblTargetGroupCapt.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblTargetGroupCapt.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTargetGroupCapt.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.InitializeComponentPart2()
        Me.InitializeComponentPart3()
        Me.InitializeComponentPart4()
        Me.InitializeComponentPart5()
        Me.InitializeComponentPart6()
    End Sub
#End Region
End Class
