<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDictOpt
    Inherits System.Windows.Forms.Form

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.cmdCancel = New System.Windows.Forms.Button
        Me.cmdOK = New System.Windows.Forms.Button
        Me.cboRTFFontSize = New System.Windows.Forms.ComboBox
        Me.txtMaxPhr = New System.Windows.Forms.TextBox
        Me.txtMaxWrd = New System.Windows.Forms.TextBox
        Me.cboMedPlay = New System.Windows.Forms.ComboBox
        Me.lblSearchShow = New System.Windows.Forms.Label
        Me.lblRTFFontSize = New System.Windows.Forms.Label
        Me.lblTogether_1 = New System.Windows.Forms.Label
        Me.lblTogether_0 = New System.Windows.Forms.Label
        Me.lblEnterToVoc = New System.Windows.Forms.Label
        Me.lblMedPlay = New System.Windows.Forms.Label
        Me.chkCapitals = New System.Windows.Forms.CheckBox
        Me.chkPhraseSingle = New System.Windows.Forms.CheckBox
        Me.cboMax_1 = New System.Windows.Forms.ComboBox
        Me.cboGroup_1 = New System.Windows.Forms.ComboBox
        Me.cboMax_0 = New System.Windows.Forms.ComboBox
        Me.cboGroup_0 = New System.Windows.Forms.ComboBox
        Me.chkMeanSent_1 = New System.Windows.Forms.CheckBox
        Me.chkMeanSent_0 = New System.Windows.Forms.CheckBox
        Me.chkNoTwins = New System.Windows.Forms.CheckBox
        Me.chkAbbrev = New System.Windows.Forms.CheckBox
        Me.chkApprox = New System.Windows.Forms.CheckBox
        Me.chkEnterAdd = New System.Windows.Forms.CheckBox
        Me.chkEnterMedRef = New System.Windows.Forms.CheckBox
        Me.chkEnterMedFile = New System.Windows.Forms.CheckBox
        Me.chkMedSymbol = New System.Windows.Forms.CheckBox
        Me.lblRtfSearch = New System.Windows.Forms.Label
        Me.cboCharset = New System.Windows.Forms.ComboBox
        Me.cboFontName = New System.Windows.Forms.ComboBox
        Me.chkRtfSearch = New System.Windows.Forms.CheckBox
        Me.lblFontName = New System.Windows.Forms.Label
        Me.lblCharSet = New System.Windows.Forms.Label
        Me.pnlRtfSearch = New System.Windows.Forms.Panel
        Me.cboFocusAfterSearch = New System.Windows.Forms.ComboBox
        Me.lblFocusAfterSearch = New System.Windows.Forms.Label
        Me.lblEnterSettings = New System.Windows.Forms.Label
        Me.chkEnterPOS = New System.Windows.Forms.CheckBox
        Me.chkEnterEnglishTo = New System.Windows.Forms.CheckBox
        Me.chkEnterRomanceArticles = New System.Windows.Forms.CheckBox
        Me.chkEnterGermanArticles = New System.Windows.Forms.CheckBox
        Me.cboEnterConjPatterns = New System.Windows.Forms.ComboBox
        Me.lblEnterConjPatterns = New System.Windows.Forms.Label
        Me.cboEnterGrammarHints = New System.Windows.Forms.ComboBox
        Me.lblEnterGrammarHints = New System.Windows.Forms.Label
        Me.cboEnterForms = New System.Windows.Forms.ComboBox
        Me.lblEnterForms = New System.Windows.Forms.Label
        Me.tabDictOpt = New System.Windows.Forms.TabControl
        Me.tpgSearch = New System.Windows.Forms.TabPage
        Me.tpgEnterToVoc = New System.Windows.Forms.TabPage
        Me.chkGuessGapsLang1 = New System.Windows.Forms.CheckBox
        Me.chkGuessGapsLang2 = New System.Windows.Forms.CheckBox
        Me.tpgEnterToVocDict = New System.Windows.Forms.TabPage
        Me.chkSepParForComma = New System.Windows.Forms.CheckBox
        Me.chkSepParForSemicolon = New System.Windows.Forms.CheckBox
        Me.pnlRtfSearch.SuspendLayout()
        Me.tabDictOpt.SuspendLayout()
        Me.tpgSearch.SuspendLayout()
        Me.tpgEnterToVoc.SuspendLayout()
        Me.tpgEnterToVocDict.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmdCancel
        '
        Me.cmdCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdCancel.BackColor = System.Drawing.SystemColors.Control
        Me.cmdCancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCancel.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdCancel.Location = New System.Drawing.Point(464, 422)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdCancel.Size = New System.Drawing.Size(96, 25)
        Me.cmdCancel.TabIndex = 2
        Me.cmdCancel.Text = "&Abbrechen§06385§"
        Me.cmdCancel.UseVisualStyleBackColor = False
        '
        'cmdOK
        '
        Me.cmdOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdOK.BackColor = System.Drawing.SystemColors.Control
        Me.cmdOK.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdOK.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdOK.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdOK.Location = New System.Drawing.Point(360, 422)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdOK.Size = New System.Drawing.Size(96, 25)
        Me.cmdOK.TabIndex = 1
        Me.cmdOK.Text = "&OK§06386§"
        Me.cmdOK.UseVisualStyleBackColor = False
        '
        'cboRTFFontSize
        '
        Me.cboRTFFontSize.BackColor = System.Drawing.SystemColors.Window
        Me.cboRTFFontSize.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboRTFFontSize.DropDownHeight = 240
        Me.cboRTFFontSize.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboRTFFontSize.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboRTFFontSize.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboRTFFontSize.FormattingEnabled = True
        Me.cboRTFFontSize.IntegralHeight = False
        Me.cboRTFFontSize.Location = New System.Drawing.Point(232, 161)
        Me.cboRTFFontSize.Name = "cboRTFFontSize"
        Me.cboRTFFontSize.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboRTFFontSize.Size = New System.Drawing.Size(89, 22)
        Me.cboRTFFontSize.TabIndex = 8
        '
        'txtMaxPhr
        '
        Me.txtMaxPhr.AcceptsReturn = True
        Me.txtMaxPhr.BackColor = System.Drawing.SystemColors.Window
        Me.txtMaxPhr.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtMaxPhr.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMaxPhr.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtMaxPhr.Location = New System.Drawing.Point(176, 172)
        Me.txtMaxPhr.MaxLength = 4
        Me.txtMaxPhr.Name = "txtMaxPhr"
        Me.txtMaxPhr.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtMaxPhr.Size = New System.Drawing.Size(89, 20)
        Me.txtMaxPhr.TabIndex = 10
        Me.txtMaxPhr.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtMaxWrd
        '
        Me.txtMaxWrd.AcceptsReturn = True
        Me.txtMaxWrd.BackColor = System.Drawing.SystemColors.Window
        Me.txtMaxWrd.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtMaxWrd.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMaxWrd.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtMaxWrd.Location = New System.Drawing.Point(176, 92)
        Me.txtMaxWrd.MaxLength = 4
        Me.txtMaxWrd.Name = "txtMaxWrd"
        Me.txtMaxWrd.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtMaxWrd.Size = New System.Drawing.Size(89, 20)
        Me.txtMaxWrd.TabIndex = 5
        Me.txtMaxWrd.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'cboMedPlay
        '
        Me.cboMedPlay.BackColor = System.Drawing.SystemColors.Window
        Me.cboMedPlay.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboMedPlay.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboMedPlay.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboMedPlay.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboMedPlay.FormattingEnabled = True
        Me.cboMedPlay.Location = New System.Drawing.Point(232, 137)
        Me.cboMedPlay.Name = "cboMedPlay"
        Me.cboMedPlay.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboMedPlay.Size = New System.Drawing.Size(216, 22)
        Me.cboMedPlay.TabIndex = 6
        '
        'lblSearchShow
        '
        Me.lblSearchShow.AutoSize = True
        Me.lblSearchShow.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblSearchShow.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSearchShow.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
        Me.lblSearchShow.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblSearchShow.Location = New System.Drawing.Point(16, 16)
        Me.lblSearchShow.Name = "lblSearchShow"
        Me.lblSearchShow.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSearchShow.Size = New System.Drawing.Size(201, 16)
        Me.lblSearchShow.TabIndex = 0
        Me.lblSearchShow.Text = "Suchen und Anzeigen:§00927§"
        '
        'lblRTFFontSize
        '
        Me.lblRTFFontSize.AutoSize = True
        Me.lblRTFFontSize.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblRTFFontSize.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblRTFFontSize.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRTFFontSize.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblRTFFontSize.Location = New System.Drawing.Point(16, 164)
        Me.lblRTFFontSize.Name = "lblRTFFontSize"
        Me.lblRTFFontSize.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblRTFFontSize.Size = New System.Drawing.Size(200, 14)
        Me.lblRTFFontSize.TabIndex = 7
        Me.lblRTFFontSize.Text = "Schriftgröße des &Wörterbuchs:§00928§"
        '
        'lblTogether_1
        '
        Me.lblTogether_1.AutoSize = True
        Me.lblTogether_1.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblTogether_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblTogether_1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTogether_1.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblTogether_1.Location = New System.Drawing.Point(32, 175)
        Me.lblTogether_1.Name = "lblTogether_1"
        Me.lblTogether_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblTogether_1.Size = New System.Drawing.Size(159, 14)
        Me.lblTogether_1.TabIndex = 9
        Me.lblTogether_1.Text = "Zusammen h&öchstens:§00929§"
        '
        'lblTogether_0
        '
        Me.lblTogether_0.AutoSize = True
        Me.lblTogether_0.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblTogether_0.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblTogether_0.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTogether_0.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblTogether_0.Location = New System.Drawing.Point(32, 95)
        Me.lblTogether_0.Name = "lblTogether_0"
        Me.lblTogether_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblTogether_0.Size = New System.Drawing.Size(159, 14)
        Me.lblTogether_0.TabIndex = 4
        Me.lblTogether_0.Text = "Zusammen &höchstens:§00930§"
        '
        'lblEnterToVoc
        '
        Me.lblEnterToVoc.AutoSize = True
        Me.lblEnterToVoc.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblEnterToVoc.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblEnterToVoc.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
        Me.lblEnterToVoc.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblEnterToVoc.Location = New System.Drawing.Point(16, 16)
        Me.lblEnterToVoc.Name = "lblEnterToVoc"
        Me.lblEnterToVoc.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblEnterToVoc.Size = New System.Drawing.Size(281, 16)
        Me.lblEnterToVoc.TabIndex = 0
        Me.lblEnterToVoc.Text = "Übernahme von V+n{{vocabulary}}:§00931§"
        '
        'lblMedPlay
        '
        Me.lblMedPlay.AutoSize = True
        Me.lblMedPlay.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblMedPlay.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblMedPlay.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMedPlay.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblMedPlay.Location = New System.Drawing.Point(16, 140)
        Me.lblMedPlay.Name = "lblMedPlay"
        Me.lblMedPlay.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblMedPlay.Size = New System.Drawing.Size(163, 14)
        Me.lblMedPlay.TabIndex = 5
        Me.lblMedPlay.Text = "Vertonungen abspielen:§07080§"
        '
        'chkCapitals
        '
        Me.chkCapitals.AutoSize = True
        Me.chkCapitals.BackColor = System.Drawing.SystemColors.Highlight
        Me.chkCapitals.Checked = True
        Me.chkCapitals.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkCapitals.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkCapitals.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkCapitals.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.chkCapitals.Location = New System.Drawing.Point(16, 44)
        Me.chkCapitals.Name = "chkCapitals"
        Me.chkCapitals.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkCapitals.Size = New System.Drawing.Size(231, 18)
        Me.chkCapitals.TabIndex = 1
        Me.chkCapitals.Text = "&Groß- / Kleinschreibung beachten§00933§"
        Me.chkCapitals.UseVisualStyleBackColor = False
        '
        'chkPhraseSingle
        '
        Me.chkPhraseSingle.AutoSize = True
        Me.chkPhraseSingle.BackColor = System.Drawing.SystemColors.Highlight
        Me.chkPhraseSingle.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkPhraseSingle.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkPhraseSingle.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.chkPhraseSingle.Location = New System.Drawing.Point(16, 204)
        Me.chkPhraseSingle.Name = "chkPhraseSingle"
        Me.chkPhraseSingle.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkPhraseSingle.Size = New System.Drawing.Size(236, 18)
        Me.chkPhraseSingle.TabIndex = 11
        Me.chkPhraseSingle.Text = "&Jede Phrase als eigenen V+eintrag§00934§"
        Me.chkPhraseSingle.UseVisualStyleBackColor = False
        '
        'cboMax_1
        '
        Me.cboMax_1.BackColor = System.Drawing.SystemColors.Window
        Me.cboMax_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboMax_1.DropDownHeight = 240
        Me.cboMax_1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboMax_1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboMax_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboMax_1.FormattingEnabled = True
        Me.cboMax_1.IntegralHeight = False
        Me.cboMax_1.Location = New System.Drawing.Point(176, 146)
        Me.cboMax_1.Name = "cboMax_1"
        Me.cboMax_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboMax_1.Size = New System.Drawing.Size(89, 22)
        Me.cboMax_1.TabIndex = 8
        '
        'cboGroup_1
        '
        Me.cboGroup_1.BackColor = System.Drawing.SystemColors.Window
        Me.cboGroup_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboGroup_1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboGroup_1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboGroup_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboGroup_1.FormattingEnabled = True
        Me.cboGroup_1.Location = New System.Drawing.Point(32, 146)
        Me.cboGroup_1.Name = "cboGroup_1"
        Me.cboGroup_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboGroup_1.Size = New System.Drawing.Size(137, 22)
        Me.cboGroup_1.TabIndex = 7
        '
        'cboMax_0
        '
        Me.cboMax_0.BackColor = System.Drawing.SystemColors.Window
        Me.cboMax_0.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboMax_0.DropDownHeight = 240
        Me.cboMax_0.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboMax_0.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboMax_0.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboMax_0.FormattingEnabled = True
        Me.cboMax_0.IntegralHeight = False
        Me.cboMax_0.Location = New System.Drawing.Point(176, 66)
        Me.cboMax_0.Name = "cboMax_0"
        Me.cboMax_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboMax_0.Size = New System.Drawing.Size(89, 22)
        Me.cboMax_0.TabIndex = 3
        '
        'cboGroup_0
        '
        Me.cboGroup_0.BackColor = System.Drawing.SystemColors.Window
        Me.cboGroup_0.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboGroup_0.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboGroup_0.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboGroup_0.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboGroup_0.FormattingEnabled = True
        Me.cboGroup_0.Location = New System.Drawing.Point(32, 66)
        Me.cboGroup_0.Name = "cboGroup_0"
        Me.cboGroup_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboGroup_0.Size = New System.Drawing.Size(137, 22)
        Me.cboGroup_0.TabIndex = 2
        '
        'chkMeanSent_1
        '
        Me.chkMeanSent_1.AutoSize = True
        Me.chkMeanSent_1.BackColor = System.Drawing.SystemColors.Highlight
        Me.chkMeanSent_1.Checked = True
        Me.chkMeanSent_1.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkMeanSent_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkMeanSent_1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkMeanSent_1.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.chkMeanSent_1.Location = New System.Drawing.Point(16, 124)
        Me.chkMeanSent_1.Name = "chkMeanSent_1"
        Me.chkMeanSent_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkMeanSent_1.Size = New System.Drawing.Size(232, 18)
        Me.chkMeanSent_1.TabIndex = 6
        Me.chkMeanSent_1.Text = "&Phrasen automatisch vorschlagen§00935§"
        Me.chkMeanSent_1.UseVisualStyleBackColor = False
        '
        'chkMeanSent_0
        '
        Me.chkMeanSent_0.AutoSize = True
        Me.chkMeanSent_0.BackColor = System.Drawing.SystemColors.Highlight
        Me.chkMeanSent_0.Checked = True
        Me.chkMeanSent_0.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkMeanSent_0.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkMeanSent_0.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkMeanSent_0.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.chkMeanSent_0.Location = New System.Drawing.Point(16, 44)
        Me.chkMeanSent_0.Name = "chkMeanSent_0"
        Me.chkMeanSent_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkMeanSent_0.Size = New System.Drawing.Size(249, 18)
        Me.chkMeanSent_0.TabIndex = 1
        Me.chkMeanSent_0.Text = "S&tichwörter automatisch vorschlagen§00936§"
        Me.chkMeanSent_0.UseVisualStyleBackColor = False
        '
        'chkNoTwins
        '
        Me.chkNoTwins.AutoSize = True
        Me.chkNoTwins.BackColor = System.Drawing.SystemColors.Highlight
        Me.chkNoTwins.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkNoTwins.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkNoTwins.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.chkNoTwins.Location = New System.Drawing.Point(16, 224)
        Me.chkNoTwins.Name = "chkNoTwins"
        Me.chkNoTwins.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkNoTwins.Size = New System.Drawing.Size(274, 18)
        Me.chkNoTwins.TabIndex = 12
        Me.chkNoTwins.Text = "&Doppeltes Eintragen in die Datei verhindern§00937§"
        Me.chkNoTwins.UseVisualStyleBackColor = False
        '
        'chkAbbrev
        '
        Me.chkAbbrev.AutoSize = True
        Me.chkAbbrev.BackColor = System.Drawing.SystemColors.Highlight
        Me.chkAbbrev.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkAbbrev.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkAbbrev.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.chkAbbrev.Location = New System.Drawing.Point(16, 84)
        Me.chkAbbrev.Name = "chkAbbrev"
        Me.chkAbbrev.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkAbbrev.Size = New System.Drawing.Size(230, 18)
        Me.chkAbbrev.TabIndex = 3
        Me.chkAbbrev.Text = "Ab&kürzungsverzeichnis anzeigen§07081§"
        Me.chkAbbrev.UseVisualStyleBackColor = False
        '
        'chkApprox
        '
        Me.chkApprox.AutoSize = True
        Me.chkApprox.BackColor = System.Drawing.SystemColors.Highlight
        Me.chkApprox.Checked = True
        Me.chkApprox.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkApprox.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkApprox.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkApprox.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.chkApprox.Location = New System.Drawing.Point(16, 64)
        Me.chkApprox.Name = "chkApprox"
        Me.chkApprox.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkApprox.Size = New System.Drawing.Size(203, 18)
        Me.chkApprox.TabIndex = 2
        Me.chkApprox.Text = "Auch Näherungen anzeigen§00939§"
        Me.chkApprox.UseVisualStyleBackColor = False
        '
        'chkEnterAdd
        '
        Me.chkEnterAdd.AutoSize = True
        Me.chkEnterAdd.BackColor = System.Drawing.SystemColors.Highlight
        Me.chkEnterAdd.Checked = True
        Me.chkEnterAdd.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkEnterAdd.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkEnterAdd.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkEnterAdd.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.chkEnterAdd.Location = New System.Drawing.Point(16, 244)
        Me.chkEnterAdd.Name = "chkEnterAdd"
        Me.chkEnterAdd.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkEnterAdd.Size = New System.Drawing.Size(246, 18)
        Me.chkEnterAdd.TabIndex = 13
        Me.chkEnterAdd.Text = "Zusatzinformationen mit übernehmen§00940§"
        Me.chkEnterAdd.UseVisualStyleBackColor = False
        '
        'chkEnterMedRef
        '
        Me.chkEnterMedRef.AutoSize = True
        Me.chkEnterMedRef.BackColor = System.Drawing.SystemColors.Highlight
        Me.chkEnterMedRef.Checked = True
        Me.chkEnterMedRef.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkEnterMedRef.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkEnterMedRef.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkEnterMedRef.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.chkEnterMedRef.Location = New System.Drawing.Point(16, 264)
        Me.chkEnterMedRef.Name = "chkEnterMedRef"
        Me.chkEnterMedRef.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkEnterMedRef.Size = New System.Drawing.Size(226, 18)
        Me.chkEnterMedRef.TabIndex = 14
        Me.chkEnterMedRef.Text = "Media-Verweise mit übernehmen§00941§"
        Me.chkEnterMedRef.UseVisualStyleBackColor = False
        '
        'chkEnterMedFile
        '
        Me.chkEnterMedFile.AutoSize = True
        Me.chkEnterMedFile.BackColor = System.Drawing.SystemColors.Highlight
        Me.chkEnterMedFile.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkEnterMedFile.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkEnterMedFile.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.chkEnterMedFile.Location = New System.Drawing.Point(16, 284)
        Me.chkEnterMedFile.Name = "chkEnterMedFile"
        Me.chkEnterMedFile.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkEnterMedFile.Size = New System.Drawing.Size(180, 18)
        Me.chkEnterMedFile.TabIndex = 15
        Me.chkEnterMedFile.Text = "Media-Dateien kopieren§00942§"
        Me.chkEnterMedFile.UseVisualStyleBackColor = False
        '
        'chkMedSymbol
        '
        Me.chkMedSymbol.AutoSize = True
        Me.chkMedSymbol.BackColor = System.Drawing.SystemColors.Highlight
        Me.chkMedSymbol.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkMedSymbol.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkMedSymbol.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.chkMedSymbol.Location = New System.Drawing.Point(16, 104)
        Me.chkMedSymbol.Name = "chkMedSymbol"
        Me.chkMedSymbol.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkMedSymbol.Size = New System.Drawing.Size(216, 18)
        Me.chkMedSymbol.TabIndex = 4
        Me.chkMedSymbol.Text = "Vertonungs-Symbole anzeigen§00943§"
        Me.chkMedSymbol.UseVisualStyleBackColor = False
        '
        'lblRtfSearch
        '
        Me.lblRtfSearch.AutoSize = True
        Me.lblRtfSearch.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblRtfSearch.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblRtfSearch.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
        Me.lblRtfSearch.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblRtfSearch.Location = New System.Drawing.Point(8, 8)
        Me.lblRtfSearch.Name = "lblRtfSearch"
        Me.lblRtfSearch.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblRtfSearch.Size = New System.Drawing.Size(260, 16)
        Me.lblRtfSearch.TabIndex = 0
        Me.lblRtfSearch.Text = "Suchfeld für aktuellen S+ordner§08093§"
        '
        'cboCharset
        '
        Me.cboCharset.BackColor = System.Drawing.SystemColors.Window
        Me.cboCharset.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboCharset.DropDownHeight = 240
        Me.cboCharset.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCharset.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboCharset.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboCharset.FormattingEnabled = True
        Me.cboCharset.IntegralHeight = False
        Me.cboCharset.Location = New System.Drawing.Point(88, 84)
        Me.cboCharset.Name = "cboCharset"
        Me.cboCharset.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboCharset.Size = New System.Drawing.Size(144, 22)
        Me.cboCharset.TabIndex = 5
        Me.cboCharset.Visible = False
        '
        'cboFontName
        '
        Me.cboFontName.BackColor = System.Drawing.SystemColors.Window
        Me.cboFontName.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboFontName.DropDownHeight = 400
        Me.cboFontName.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboFontName.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboFontName.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboFontName.FormattingEnabled = True
        Me.cboFontName.IntegralHeight = False
        Me.cboFontName.Location = New System.Drawing.Point(88, 60)
        Me.cboFontName.Name = "cboFontName"
        Me.cboFontName.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboFontName.Size = New System.Drawing.Size(144, 22)
        Me.cboFontName.Sorted = True
        Me.cboFontName.TabIndex = 3
        Me.cboFontName.Visible = False
        '
        'chkRtfSearch
        '
        Me.chkRtfSearch.AutoSize = True
        Me.chkRtfSearch.BackColor = System.Drawing.SystemColors.Highlight
        Me.chkRtfSearch.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkRtfSearch.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkRtfSearch.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.chkRtfSearch.Location = New System.Drawing.Point(8, 36)
        Me.chkRtfSearch.Name = "chkRtfSearch"
        Me.chkRtfSearch.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkRtfSearch.Size = New System.Drawing.Size(231, 18)
        Me.chkRtfSearch.TabIndex = 1
        Me.chkRtfSearch.Text = "Zusätzliches Suchfeld einblenden§08094§"
        Me.chkRtfSearch.UseVisualStyleBackColor = False
        '
        'lblFontName
        '
        Me.lblFontName.AutoSize = True
        Me.lblFontName.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblFontName.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblFontName.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFontName.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblFontName.Location = New System.Drawing.Point(8, 64)
        Me.lblFontName.Name = "lblFontName"
        Me.lblFontName.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblFontName.Size = New System.Drawing.Size(97, 14)
        Me.lblFontName.TabIndex = 2
        Me.lblFontName.Text = "Schriftart:§08095§"
        Me.lblFontName.Visible = False
        '
        'lblCharSet
        '
        Me.lblCharSet.AutoSize = True
        Me.lblCharSet.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblCharSet.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblCharSet.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCharSet.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblCharSet.Location = New System.Drawing.Point(8, 88)
        Me.lblCharSet.Name = "lblCharSet"
        Me.lblCharSet.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblCharSet.Size = New System.Drawing.Size(79, 14)
        Me.lblCharSet.TabIndex = 4
        Me.lblCharSet.Text = "Skript:§08096§"
        Me.lblCharSet.Visible = False
        '
        'pnlRtfSearch
        '
        Me.pnlRtfSearch.Controls.Add(Me.cboCharset)
        Me.pnlRtfSearch.Controls.Add(Me.cboFontName)
        Me.pnlRtfSearch.Controls.Add(Me.lblCharSet)
        Me.pnlRtfSearch.Controls.Add(Me.lblFontName)
        Me.pnlRtfSearch.Controls.Add(Me.chkRtfSearch)
        Me.pnlRtfSearch.Controls.Add(Me.lblRtfSearch)
        Me.pnlRtfSearch.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.pnlRtfSearch.Location = New System.Drawing.Point(8, 232)
        Me.pnlRtfSearch.Name = "pnlRtfSearch"
        Me.pnlRtfSearch.Size = New System.Drawing.Size(272, 114)
        Me.pnlRtfSearch.TabIndex = 11
        '
        'cboFocusAfterSearch
        '
        Me.cboFocusAfterSearch.BackColor = System.Drawing.SystemColors.Window
        Me.cboFocusAfterSearch.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboFocusAfterSearch.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboFocusAfterSearch.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboFocusAfterSearch.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboFocusAfterSearch.FormattingEnabled = True
        Me.cboFocusAfterSearch.Location = New System.Drawing.Point(232, 185)
        Me.cboFocusAfterSearch.Name = "cboFocusAfterSearch"
        Me.cboFocusAfterSearch.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboFocusAfterSearch.Size = New System.Drawing.Size(216, 22)
        Me.cboFocusAfterSearch.TabIndex = 10
        '
        'lblFocusAfterSearch
        '
        Me.lblFocusAfterSearch.AutoSize = True
        Me.lblFocusAfterSearch.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblFocusAfterSearch.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblFocusAfterSearch.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFocusAfterSearch.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblFocusAfterSearch.Location = New System.Drawing.Point(16, 188)
        Me.lblFocusAfterSearch.Name = "lblFocusAfterSearch"
        Me.lblFocusAfterSearch.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblFocusAfterSearch.Size = New System.Drawing.Size(238, 14)
        Me.lblFocusAfterSearch.TabIndex = 9
        Me.lblFocusAfterSearch.Text = "Nach Suche: Tastaturfokus setzen auf:§09297§"
        '
        'lblEnterSettings
        '
        Me.lblEnterSettings.AutoSize = True
        Me.lblEnterSettings.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblEnterSettings.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblEnterSettings.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
        Me.lblEnterSettings.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblEnterSettings.Location = New System.Drawing.Point(16, 16)
        Me.lblEnterSettings.Name = "lblEnterSettings"
        Me.lblEnterSettings.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblEnterSettings.Size = New System.Drawing.Size(452, 16)
        Me.lblEnterSettings.TabIndex = 0
        Me.lblEnterSettings.Text = "Übernahme von V+n{{vocabulary}} aus Taschenwörterbüchern§09649§"
        '
        'chkEnterPOS
        '
        Me.chkEnterPOS.AutoSize = True
        Me.chkEnterPOS.BackColor = System.Drawing.SystemColors.Highlight
        Me.chkEnterPOS.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkEnterPOS.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkEnterPOS.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.chkEnterPOS.Location = New System.Drawing.Point(16, 156)
        Me.chkEnterPOS.Name = "chkEnterPOS"
        Me.chkEnterPOS.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkEnterPOS.Size = New System.Drawing.Size(244, 18)
        Me.chkEnterPOS.TabIndex = 6
        Me.chkEnterPOS.Text = "Wortart in Zusatzkategorie eintragen§09650§"
        Me.chkEnterPOS.UseVisualStyleBackColor = False
        '
        'chkEnterEnglishTo
        '
        Me.chkEnterEnglishTo.AutoSize = True
        Me.chkEnterEnglishTo.BackColor = System.Drawing.SystemColors.Highlight
        Me.chkEnterEnglishTo.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkEnterEnglishTo.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkEnterEnglishTo.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.chkEnterEnglishTo.Location = New System.Drawing.Point(16, 44)
        Me.chkEnterEnglishTo.Name = "chkEnterEnglishTo"
        Me.chkEnterEnglishTo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkEnterEnglishTo.Size = New System.Drawing.Size(233, 18)
        Me.chkEnterEnglishTo.TabIndex = 1
        Me.chkEnterEnglishTo.Text = "Englisch: 'to' vor Verben ergänzen§09651§"
        Me.chkEnterEnglishTo.UseVisualStyleBackColor = False
        '
        'chkEnterRomanceArticles
        '
        Me.chkEnterRomanceArticles.AutoSize = True
        Me.chkEnterRomanceArticles.BackColor = System.Drawing.SystemColors.Highlight
        Me.chkEnterRomanceArticles.Checked = True
        Me.chkEnterRomanceArticles.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkEnterRomanceArticles.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkEnterRomanceArticles.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkEnterRomanceArticles.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.chkEnterRomanceArticles.Location = New System.Drawing.Point(16, 64)
        Me.chkEnterRomanceArticles.Name = "chkEnterRomanceArticles"
        Me.chkEnterRomanceArticles.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkEnterRomanceArticles.Size = New System.Drawing.Size(261, 18)
        Me.chkEnterRomanceArticles.TabIndex = 2
        Me.chkEnterRomanceArticles.Text = "Romanische Sprachen: Artikel ergänzen§09652§"
        Me.chkEnterRomanceArticles.UseVisualStyleBackColor = False
        '
        'chkEnterGermanArticles
        '
        Me.chkEnterGermanArticles.AutoSize = True
        Me.chkEnterGermanArticles.BackColor = System.Drawing.SystemColors.Highlight
        Me.chkEnterGermanArticles.Checked = True
        Me.chkEnterGermanArticles.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkEnterGermanArticles.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkEnterGermanArticles.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkEnterGermanArticles.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.chkEnterGermanArticles.Location = New System.Drawing.Point(16, 84)
        Me.chkEnterGermanArticles.Name = "chkEnterGermanArticles"
        Me.chkEnterGermanArticles.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkEnterGermanArticles.Size = New System.Drawing.Size(192, 18)
        Me.chkEnterGermanArticles.TabIndex = 3
        Me.chkEnterGermanArticles.Text = "Deutsch: Artikel ergänzen§09653§"
        Me.chkEnterGermanArticles.UseVisualStyleBackColor = False
        '
        'cboEnterConjPatterns
        '
        Me.cboEnterConjPatterns.BackColor = System.Drawing.SystemColors.Window
        Me.cboEnterConjPatterns.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboEnterConjPatterns.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboEnterConjPatterns.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboEnterConjPatterns.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboEnterConjPatterns.FormattingEnabled = True
        Me.cboEnterConjPatterns.Location = New System.Drawing.Point(280, 185)
        Me.cboEnterConjPatterns.Name = "cboEnterConjPatterns"
        Me.cboEnterConjPatterns.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboEnterConjPatterns.Size = New System.Drawing.Size(216, 22)
        Me.cboEnterConjPatterns.TabIndex = 8
        '
        'lblEnterConjPatterns
        '
        Me.lblEnterConjPatterns.AutoSize = True
        Me.lblEnterConjPatterns.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblEnterConjPatterns.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblEnterConjPatterns.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEnterConjPatterns.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblEnterConjPatterns.Location = New System.Drawing.Point(16, 188)
        Me.lblEnterConjPatterns.Name = "lblEnterConjPatterns"
        Me.lblEnterConjPatterns.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblEnterConjPatterns.Size = New System.Drawing.Size(252, 14)
        Me.lblEnterConjPatterns.TabIndex = 7
        Me.lblEnterConjPatterns.Text = "Spitze Klammern mit Konjugationsmustern:§09654§"
        '
        'cboEnterGrammarHints
        '
        Me.cboEnterGrammarHints.BackColor = System.Drawing.SystemColors.Window
        Me.cboEnterGrammarHints.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboEnterGrammarHints.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboEnterGrammarHints.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboEnterGrammarHints.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboEnterGrammarHints.FormattingEnabled = True
        Me.cboEnterGrammarHints.Location = New System.Drawing.Point(280, 209)
        Me.cboEnterGrammarHints.Name = "cboEnterGrammarHints"
        Me.cboEnterGrammarHints.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboEnterGrammarHints.Size = New System.Drawing.Size(216, 22)
        Me.cboEnterGrammarHints.TabIndex = 10
        '
        'lblEnterGrammarHints
        '
        Me.lblEnterGrammarHints.AutoSize = True
        Me.lblEnterGrammarHints.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblEnterGrammarHints.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblEnterGrammarHints.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEnterGrammarHints.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblEnterGrammarHints.Location = New System.Drawing.Point(16, 212)
        Me.lblEnterGrammarHints.Name = "lblEnterGrammarHints"
        Me.lblEnterGrammarHints.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblEnterGrammarHints.Size = New System.Drawing.Size(256, 14)
        Me.lblEnterGrammarHints.TabIndex = 9
        Me.lblEnterGrammarHints.Text = "Spitze Klammern mit Grammatik-Hinweisen:§09655§"
        '
        'cboEnterForms
        '
        Me.cboEnterForms.BackColor = System.Drawing.SystemColors.Window
        Me.cboEnterForms.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboEnterForms.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboEnterForms.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboEnterForms.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboEnterForms.FormattingEnabled = True
        Me.cboEnterForms.Location = New System.Drawing.Point(280, 233)
        Me.cboEnterForms.Name = "cboEnterForms"
        Me.cboEnterForms.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboEnterForms.Size = New System.Drawing.Size(216, 22)
        Me.cboEnterForms.TabIndex = 12
        '
        'lblEnterForms
        '
        Me.lblEnterForms.AutoSize = True
        Me.lblEnterForms.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblEnterForms.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblEnterForms.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEnterForms.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblEnterForms.Location = New System.Drawing.Point(16, 236)
        Me.lblEnterForms.Name = "lblEnterForms"
        Me.lblEnterForms.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblEnterForms.Size = New System.Drawing.Size(237, 14)
        Me.lblEnterForms.TabIndex = 11
        Me.lblEnterForms.Text = "Spitze Klammern mit flektierten Formen:§09656§"
        '
        'tabDictOpt
        '
        Me.tabDictOpt.Controls.Add(Me.tpgSearch)
        Me.tabDictOpt.Controls.Add(Me.tpgEnterToVoc)
        Me.tabDictOpt.Controls.Add(Me.tpgEnterToVocDict)
        Me.tabDictOpt.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.tabDictOpt.Location = New System.Drawing.Point(16, 16)
        Me.tabDictOpt.Name = "tabDictOpt"
        Me.tabDictOpt.SelectedIndex = 0
        Me.tabDictOpt.Size = New System.Drawing.Size(543, 389)
        Me.tabDictOpt.TabIndex = 0
        '
        'tpgSearch
        '
        Me.tpgSearch.BackColor = System.Drawing.SystemColors.Highlight
        Me.tpgSearch.Controls.Add(Me.cboMedPlay)
        Me.tpgSearch.Controls.Add(Me.cboRTFFontSize)
        Me.tpgSearch.Controls.Add(Me.cboFocusAfterSearch)
        Me.tpgSearch.Controls.Add(Me.chkCapitals)
        Me.tpgSearch.Controls.Add(Me.pnlRtfSearch)
        Me.tpgSearch.Controls.Add(Me.chkMedSymbol)
        Me.tpgSearch.Controls.Add(Me.chkApprox)
        Me.tpgSearch.Controls.Add(Me.chkAbbrev)
        Me.tpgSearch.Controls.Add(Me.lblMedPlay)
        Me.tpgSearch.Controls.Add(Me.lblRTFFontSize)
        Me.tpgSearch.Controls.Add(Me.lblFocusAfterSearch)
        Me.tpgSearch.Controls.Add(Me.lblSearchShow)
        Me.tpgSearch.Location = New System.Drawing.Point(4, 23)
        Me.tpgSearch.Name = "tpgSearch"
        Me.tpgSearch.Padding = New System.Windows.Forms.Padding(3)
        Me.tpgSearch.Size = New System.Drawing.Size(535, 362)
        Me.tpgSearch.TabIndex = 0
        Me.tpgSearch.Text = "Suchen und Anzeigen§09674§"
        '
        'tpgEnterToVoc
        '
        Me.tpgEnterToVoc.BackColor = System.Drawing.SystemColors.Highlight
        Me.tpgEnterToVoc.Controls.Add(Me.txtMaxPhr)
        Me.tpgEnterToVoc.Controls.Add(Me.txtMaxWrd)
        Me.tpgEnterToVoc.Controls.Add(Me.lblEnterToVoc)
        Me.tpgEnterToVoc.Controls.Add(Me.chkEnterMedFile)
        Me.tpgEnterToVoc.Controls.Add(Me.chkEnterMedRef)
        Me.tpgEnterToVoc.Controls.Add(Me.chkEnterAdd)
        Me.tpgEnterToVoc.Controls.Add(Me.chkNoTwins)
        Me.tpgEnterToVoc.Controls.Add(Me.chkMeanSent_0)
        Me.tpgEnterToVoc.Controls.Add(Me.chkMeanSent_1)
        Me.tpgEnterToVoc.Controls.Add(Me.cboGroup_0)
        Me.tpgEnterToVoc.Controls.Add(Me.cboMax_0)
        Me.tpgEnterToVoc.Controls.Add(Me.cboGroup_1)
        Me.tpgEnterToVoc.Controls.Add(Me.cboMax_1)
        Me.tpgEnterToVoc.Controls.Add(Me.chkPhraseSingle)
        Me.tpgEnterToVoc.Controls.Add(Me.lblTogether_0)
        Me.tpgEnterToVoc.Controls.Add(Me.lblTogether_1)
        Me.tpgEnterToVoc.Location = New System.Drawing.Point(4, 23)
        Me.tpgEnterToVoc.Name = "tpgEnterToVoc"
        Me.tpgEnterToVoc.Padding = New System.Windows.Forms.Padding(3)
        Me.tpgEnterToVoc.Size = New System.Drawing.Size(535, 362)
        Me.tpgEnterToVoc.TabIndex = 1
        Me.tpgEnterToVoc.Text = "Übernahme von V+n{{vocabulary}}§09675§"
        '
        'chkGuessGapsLang1
        '
        Me.chkGuessGapsLang1.AutoSize = True
        Me.chkGuessGapsLang1.BackColor = System.Drawing.SystemColors.Highlight
        Me.chkGuessGapsLang1.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkGuessGapsLang1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkGuessGapsLang1.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.chkGuessGapsLang1.Location = New System.Drawing.Point(16, 116)
        Me.chkGuessGapsLang1.Name = "chkGuessGapsLang1"
        Me.chkGuessGapsLang1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkGuessGapsLang1.Size = New System.Drawing.Size(286, 18)
        Me.chkGuessGapsLang1.TabIndex = 4
        Me.chkGuessGapsLang1.Text = "Ausgangssprache: Lücken in Phrasen vorschlagen§09676§"
        Me.chkGuessGapsLang1.UseVisualStyleBackColor = False
        '
        'chkGuessGapsLang2
        '
        Me.chkGuessGapsLang2.AutoSize = True
        Me.chkGuessGapsLang2.BackColor = System.Drawing.SystemColors.Highlight
        Me.chkGuessGapsLang2.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkGuessGapsLang2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkGuessGapsLang2.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.chkGuessGapsLang2.Location = New System.Drawing.Point(16, 136)
        Me.chkGuessGapsLang2.Name = "chkGuessGapsLang2"
        Me.chkGuessGapsLang2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkGuessGapsLang2.Size = New System.Drawing.Size(253, 18)
        Me.chkGuessGapsLang2.TabIndex = 5
        Me.chkGuessGapsLang2.Text = "Zielsprache: Lücken in Phrasen vorschlagen§09677§"
        Me.chkGuessGapsLang2.UseVisualStyleBackColor = False
        '
        'tpgEnterToVocDict
        '
        Me.tpgEnterToVocDict.BackColor = System.Drawing.SystemColors.Highlight
        Me.tpgEnterToVocDict.Controls.Add(Me.chkSepParForComma)
        Me.tpgEnterToVocDict.Controls.Add(Me.chkSepParForSemicolon)
        Me.tpgEnterToVocDict.Controls.Add(Me.chkGuessGapsLang2)
        Me.tpgEnterToVocDict.Controls.Add(Me.lblEnterSettings)
        Me.tpgEnterToVocDict.Controls.Add(Me.chkGuessGapsLang1)
        Me.tpgEnterToVocDict.Controls.Add(Me.chkEnterGermanArticles)
        Me.tpgEnterToVocDict.Controls.Add(Me.chkEnterRomanceArticles)
        Me.tpgEnterToVocDict.Controls.Add(Me.cboEnterForms)
        Me.tpgEnterToVocDict.Controls.Add(Me.chkEnterEnglishTo)
        Me.tpgEnterToVocDict.Controls.Add(Me.lblEnterForms)
        Me.tpgEnterToVocDict.Controls.Add(Me.chkEnterPOS)
        Me.tpgEnterToVocDict.Controls.Add(Me.cboEnterGrammarHints)
        Me.tpgEnterToVocDict.Controls.Add(Me.lblEnterConjPatterns)
        Me.tpgEnterToVocDict.Controls.Add(Me.lblEnterGrammarHints)
        Me.tpgEnterToVocDict.Controls.Add(Me.cboEnterConjPatterns)
        Me.tpgEnterToVocDict.Location = New System.Drawing.Point(4, 23)
        Me.tpgEnterToVocDict.Name = "tpgEnterToVocDict"
        Me.tpgEnterToVocDict.Size = New System.Drawing.Size(535, 362)
        Me.tpgEnterToVocDict.TabIndex = 2
        Me.tpgEnterToVocDict.Text = "Taschenwörterbücher§09678§"
        '
        'chkSepParForComma
        '
        Me.chkSepParForComma.AutoSize = True
        Me.chkSepParForComma.BackColor = System.Drawing.SystemColors.Highlight
        Me.chkSepParForComma.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkSepParForComma.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkSepParForComma.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.chkSepParForComma.Location = New System.Drawing.Point(16, 288)
        Me.chkSepParForComma.Name = "chkSepParForComma"
        Me.chkSepParForComma.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkSepParForComma.Size = New System.Drawing.Size(325, 18)
        Me.chkSepParForComma.TabIndex = 14
        Me.chkSepParForComma.Text = "Mit Komma abgetrennte Stichwörter in neue Zeile schreiben§09679§"
        Me.chkSepParForComma.UseVisualStyleBackColor = False
        '
        'chkSepParForSemicolon
        '
        Me.chkSepParForSemicolon.AutoSize = True
        Me.chkSepParForSemicolon.BackColor = System.Drawing.SystemColors.Highlight
        Me.chkSepParForSemicolon.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkSepParForSemicolon.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkSepParForSemicolon.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.chkSepParForSemicolon.Location = New System.Drawing.Point(16, 268)
        Me.chkSepParForSemicolon.Name = "chkSepParForSemicolon"
        Me.chkSepParForSemicolon.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkSepParForSemicolon.Size = New System.Drawing.Size(338, 18)
        Me.chkSepParForSemicolon.TabIndex = 13
        Me.chkSepParForSemicolon.Text = "Mit Semikolon abgetrennte Stichwörter in neue Zeile schreiben§09680§"
        Me.chkSepParForSemicolon.UseVisualStyleBackColor = False
        '
        'frmDictOpt
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(580, 464)
        Me.Controls.Add(Me.tabDictOpt)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdOK)
        Me.ForeColor = System.Drawing.SystemColors.WindowText
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.HelpButton = True
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmDictOpt"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = ""
        Me.pnlRtfSearch.ResumeLayout(False)
        Me.pnlRtfSearch.PerformLayout()
        Me.tabDictOpt.ResumeLayout(False)
        Me.tpgSearch.ResumeLayout(False)
        Me.tpgSearch.PerformLayout()
        Me.tpgEnterToVoc.ResumeLayout(False)
        Me.tpgEnterToVoc.PerformLayout()
        Me.tpgEnterToVocDict.ResumeLayout(False)
        Me.tpgEnterToVocDict.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Public WithEvents cmdCancel As System.Windows.Forms.Button
    Public WithEvents cmdOK As System.Windows.Forms.Button
    Public WithEvents cboRTFFontSize As System.Windows.Forms.ComboBox
    Public WithEvents txtMaxPhr As System.Windows.Forms.TextBox
    Public WithEvents txtMaxWrd As System.Windows.Forms.TextBox
    Public WithEvents cboMedPlay As System.Windows.Forms.ComboBox
    Public WithEvents lblSearchShow As System.Windows.Forms.Label
    Public WithEvents lblRTFFontSize As System.Windows.Forms.Label
    Public WithEvents lblTogether_1 As System.Windows.Forms.Label
    Public WithEvents lblTogether_0 As System.Windows.Forms.Label
    Public WithEvents lblEnterToVoc As System.Windows.Forms.Label
    Public WithEvents lblMedPlay As System.Windows.Forms.Label
    Public WithEvents chkCapitals As System.Windows.Forms.CheckBox
    Public WithEvents chkPhraseSingle As System.Windows.Forms.CheckBox
    Public WithEvents cboMax_1 As System.Windows.Forms.ComboBox
    Public WithEvents cboGroup_1 As System.Windows.Forms.ComboBox
    Public WithEvents cboMax_0 As System.Windows.Forms.ComboBox
    Public WithEvents cboGroup_0 As System.Windows.Forms.ComboBox
    Public WithEvents chkMeanSent_1 As System.Windows.Forms.CheckBox
    Public WithEvents chkMeanSent_0 As System.Windows.Forms.CheckBox
    Public WithEvents chkNoTwins As System.Windows.Forms.CheckBox
    Public WithEvents chkAbbrev As System.Windows.Forms.CheckBox
    Public WithEvents chkApprox As System.Windows.Forms.CheckBox
    Public WithEvents chkEnterAdd As System.Windows.Forms.CheckBox
    Public WithEvents chkEnterMedRef As System.Windows.Forms.CheckBox
    Public WithEvents chkEnterMedFile As System.Windows.Forms.CheckBox
    Public WithEvents chkMedSymbol As System.Windows.Forms.CheckBox
    Public WithEvents lblRtfSearch As System.Windows.Forms.Label
    Public WithEvents cboCharset As System.Windows.Forms.ComboBox
    Public WithEvents cboFontName As System.Windows.Forms.ComboBox
    Public WithEvents chkRtfSearch As System.Windows.Forms.CheckBox
    Public WithEvents lblFontName As System.Windows.Forms.Label
    Public WithEvents lblCharSet As System.Windows.Forms.Label
    Friend WithEvents pnlRtfSearch As System.Windows.Forms.Panel
    Public WithEvents cboFocusAfterSearch As System.Windows.Forms.ComboBox
    Public WithEvents lblFocusAfterSearch As System.Windows.Forms.Label
    Public WithEvents lblEnterSettings As System.Windows.Forms.Label
    Public WithEvents chkEnterPOS As System.Windows.Forms.CheckBox
    Public WithEvents chkEnterEnglishTo As System.Windows.Forms.CheckBox
    Public WithEvents chkEnterRomanceArticles As System.Windows.Forms.CheckBox
    Public WithEvents chkEnterGermanArticles As System.Windows.Forms.CheckBox
    Public WithEvents cboEnterConjPatterns As System.Windows.Forms.ComboBox
    Public WithEvents lblEnterConjPatterns As System.Windows.Forms.Label
    Public WithEvents cboEnterGrammarHints As System.Windows.Forms.ComboBox
    Public WithEvents lblEnterGrammarHints As System.Windows.Forms.Label
    Public WithEvents cboEnterForms As System.Windows.Forms.ComboBox
    Public WithEvents lblEnterForms As System.Windows.Forms.Label
    Friend WithEvents tabDictOpt As System.Windows.Forms.TabControl
    Friend WithEvents tpgSearch As System.Windows.Forms.TabPage
    Friend WithEvents tpgEnterToVoc As System.Windows.Forms.TabPage
    Public WithEvents chkGuessGapsLang1 As System.Windows.Forms.CheckBox
    Friend WithEvents tpgEnterToVocDict As System.Windows.Forms.TabPage
    Public WithEvents chkGuessGapsLang2 As System.Windows.Forms.CheckBox
    Public WithEvents chkSepParForComma As System.Windows.Forms.CheckBox
    Public WithEvents chkSepParForSemicolon As System.Windows.Forms.CheckBox
End Class
