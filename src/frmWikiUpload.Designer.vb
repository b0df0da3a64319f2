<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmWikiUpload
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
        Me.components = New System.ComponentModel.Container()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.cmdTestWikiPageName = New System.Windows.Forms.Button()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.cmdUpload = New System.Windows.Forms.Button()
        Me.lblWiki = New System.Windows.Forms.Label()
        Me.cboWiki = New System.Windows.Forms.ComboBox()
        Me.cmdWikiRef = New System.Windows.Forms.Button()
        Me.txtFileName = New System.Windows.Forms.TextBox()
        Me.lblFileName = New System.Windows.Forms.Label()
        Me.cboTargetGroup = New System.Windows.Forms.ComboBox()
        Me.cboStandardFolder = New System.Windows.Forms.ComboBox()
        Me.lblStandardFolderCapt = New System.Windows.Forms.Label()
        Me.lblTargetGroupCapt = New System.Windows.Forms.Label()
        Me.cboChapter_1 = New System.Windows.Forms.ComboBox()
        Me.cboChapter_0 = New System.Windows.Forms.ComboBox()
        Me.lblChapterCapt = New System.Windows.Forms.Label()
        Me.rtfLicence = New System.Windows.Forms.RichTextBox()
        Me.chkLicenceAgree = New System.Windows.Forms.CheckBox()
        Me.lblSettings = New System.Windows.Forms.Label()
        Me.lblChapterTitle = New System.Windows.Forms.Label()
        Me.txtWikiPageName = New System.Windows.Forms.TextBox()
        Me.lblWikiPageName = New System.Windows.Forms.Label()
        Me.lblInfo = New System.Windows.Forms.Label()
        Me.lblLicence = New System.Windows.Forms.Label()
        Me.lblCopyright = New System.Windows.Forms.LinkLabel()
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.cboChapter_2 = New System.Windows.Forms.ComboBox()
        Me.rtfInfo = New System.Windows.Forms.RichTextBox()
        Me.tabWikiUpload = New System.Windows.Forms.TabControl()
        Me.tpgSettings = New System.Windows.Forms.TabPage()
        Me.lblFileNameHint = New System.Windows.Forms.Label()
        Me.txtReferences = New System.Windows.Forms.TextBox()
        Me.txtComment = New System.Windows.Forms.TextBox()
        Me.txtContents = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.lblReferences = New System.Windows.Forms.Label()
        Me.lblComment = New System.Windows.Forms.Label()
        Me.lblContents = New System.Windows.Forms.Label()
        Me.cboChapter_3 = New System.Windows.Forms.ComboBox()
        Me.tpgUpload = New System.Windows.Forms.TabPage()
        Me.lblPatience = New System.Windows.Forms.Label()
        Me.lblUploadTime = New System.Windows.Forms.Label()
        Me.lblWikiPageLink = New System.Windows.Forms.Label()
        Me.lblStatus = New System.Windows.Forms.Label()
        Me.lblBorder1 = New System.Windows.Forms.Label()
        Me.lblBorder2 = New System.Windows.Forms.Label()
        Me.timUploadTime = New System.Windows.Forms.Timer(Me.components)
        Me.chkAutoClose = New System.Windows.Forms.CheckBox()
        Me.tabWikiUpload.SuspendLayout()
        Me.tpgSettings.SuspendLayout()
        Me.tpgUpload.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmdTestWikiPageName
        '
        Me.cmdTestWikiPageName.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdTestWikiPageName.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdTestWikiPageName.Enabled = False
        Me.cmdTestWikiPageName.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdTestWikiPageName.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdTestWikiPageName.Location = New System.Drawing.Point(344, 115)
        Me.cmdTestWikiPageName.Name = "cmdTestWikiPageName"
        Me.cmdTestWikiPageName.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdTestWikiPageName.Size = New System.Drawing.Size(200, 25)
        Me.cmdTestWikiPageName.TabIndex = 9
        Me.cmdTestWikiPageName.Text = "Verfügbarkeit im Wiki prüfen§08891§"
        Me.ToolTip1.SetToolTip(Me.cmdTestWikiPageName, "Überprüft, ob der angegebene Name der Wiki-Seite noch frei ist§08892§")
        Me.cmdTestWikiPageName.UseVisualStyleBackColor = False
        '
        'cmdCancel
        '
        Me.cmdCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdCancel.BackColor = System.Drawing.SystemColors.Control
        Me.cmdCancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCancel.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdCancel.Location = New System.Drawing.Point(680, 506)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdCancel.Size = New System.Drawing.Size(96, 25)
        Me.cmdCancel.TabIndex = 6
        Me.cmdCancel.Text = "S&chließen§08893§"
        Me.cmdCancel.UseVisualStyleBackColor = False
        '
        'cmdUpload
        '
        Me.cmdUpload.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdUpload.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdUpload.Enabled = False
        Me.cmdUpload.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
        Me.cmdUpload.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdUpload.Location = New System.Drawing.Point(8, 160)
        Me.cmdUpload.Name = "cmdUpload"
        Me.cmdUpload.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdUpload.Size = New System.Drawing.Size(248, 40)
        Me.cmdUpload.TabIndex = 4
        Me.cmdUpload.Text = "V+datei als Wiki-Seite hochladen§08894§"
        Me.cmdUpload.UseVisualStyleBackColor = False
        '
        'lblWiki
        '
        Me.lblWiki.AutoSize = True
        Me.lblWiki.BackColor = System.Drawing.SystemColors.Control
        Me.lblWiki.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.lblWiki.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblWiki.Location = New System.Drawing.Point(16, 88)
        Me.lblWiki.Name = "lblWiki"
        Me.lblWiki.Size = New System.Drawing.Size(13, 14)
        Me.lblWiki.TabIndex = 2
        Me.lblWiki.Text = "#"
        '
        'cboWiki
        '
        Me.cboWiki.DropDownHeight = 200
        Me.cboWiki.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboWiki.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.cboWiki.FormattingEnabled = True
        Me.cboWiki.IntegralHeight = False
        Me.cboWiki.Location = New System.Drawing.Point(192, 85)
        Me.cboWiki.Name = "cboWiki"
        Me.cboWiki.Size = New System.Drawing.Size(336, 22)
        Me.cboWiki.TabIndex = 3
        '
        'cmdWikiRef
        '
        Me.cmdWikiRef.BackColor = System.Drawing.SystemColors.Control
        Me.cmdWikiRef.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdWikiRef.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdWikiRef.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdWikiRef.Location = New System.Drawing.Point(536, 83)
        Me.cmdWikiRef.Name = "cmdWikiRef"
        Me.cmdWikiRef.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdWikiRef.Size = New System.Drawing.Size(200, 25)
        Me.cmdWikiRef.TabIndex = 4
        Me.cmdWikiRef.Text = "Einstellungen und Benutzerkonto ...§08895§"
        Me.cmdWikiRef.UseVisualStyleBackColor = False
        '
        'txtFileName
        '
        Me.txtFileName.AcceptsReturn = True
        Me.txtFileName.BackColor = System.Drawing.SystemColors.Window
        Me.txtFileName.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtFileName.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFileName.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtFileName.Location = New System.Drawing.Point(184, 89)
        Me.txtFileName.MaxLength = 0
        Me.txtFileName.Name = "txtFileName"
        Me.txtFileName.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtFileName.Size = New System.Drawing.Size(152, 20)
        Me.txtFileName.TabIndex = 6
        '
        'lblFileName
        '
        Me.lblFileName.AutoSize = True
        Me.lblFileName.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblFileName.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblFileName.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFileName.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblFileName.Location = New System.Drawing.Point(8, 92)
        Me.lblFileName.Name = "lblFileName"
        Me.lblFileName.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblFileName.Size = New System.Drawing.Size(102, 14)
        Me.lblFileName.TabIndex = 5
        Me.lblFileName.Text = "Dateiname:§08896§"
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
        Me.cboTargetGroup.Location = New System.Drawing.Point(184, 63)
        Me.cboTargetGroup.Name = "cboTargetGroup"
        Me.cboTargetGroup.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboTargetGroup.Size = New System.Drawing.Size(152, 22)
        Me.cboTargetGroup.TabIndex = 4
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
        Me.cboStandardFolder.Location = New System.Drawing.Point(184, 37)
        Me.cboStandardFolder.Name = "cboStandardFolder"
        Me.cboStandardFolder.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboStandardFolder.Size = New System.Drawing.Size(152, 22)
        Me.cboStandardFolder.TabIndex = 2
        '
        'lblStandardFolderCapt
        '
        Me.lblStandardFolderCapt.AutoSize = True
        Me.lblStandardFolderCapt.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblStandardFolderCapt.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblStandardFolderCapt.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStandardFolderCapt.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblStandardFolderCapt.Location = New System.Drawing.Point(8, 40)
        Me.lblStandardFolderCapt.Name = "lblStandardFolderCapt"
        Me.lblStandardFolderCapt.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblStandardFolderCapt.Size = New System.Drawing.Size(204, 14)
        Me.lblStandardFolderCapt.TabIndex = 1
        Me.lblStandardFolderCapt.Text = "Fremdsprache oder Sachgebiet:§08897§"
        '
        'lblTargetGroupCapt
        '
        Me.lblTargetGroupCapt.AutoSize = True
        Me.lblTargetGroupCapt.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblTargetGroupCapt.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblTargetGroupCapt.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTargetGroupCapt.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblTargetGroupCapt.Location = New System.Drawing.Point(8, 66)
        Me.lblTargetGroupCapt.Name = "lblTargetGroupCapt"
        Me.lblTargetGroupCapt.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblTargetGroupCapt.Size = New System.Drawing.Size(195, 14)
        Me.lblTargetGroupCapt.TabIndex = 3
        Me.lblTargetGroupCapt.Text = "Muttersprache der Zielgruppe:§08898§"
        '
        'cboChapter_1
        '
        Me.cboChapter_1.BackColor = System.Drawing.SystemColors.Window
        Me.cboChapter_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboChapter_1.DropDownHeight = 240
        Me.cboChapter_1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboChapter_1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboChapter_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboChapter_1.FormattingEnabled = True
        Me.cboChapter_1.IntegralHeight = False
        Me.cboChapter_1.Location = New System.Drawing.Point(304, 308)
        Me.cboChapter_1.Name = "cboChapter_1"
        Me.cboChapter_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboChapter_1.Size = New System.Drawing.Size(112, 22)
        Me.cboChapter_1.TabIndex = 20
        '
        'cboChapter_0
        '
        Me.cboChapter_0.BackColor = System.Drawing.SystemColors.Window
        Me.cboChapter_0.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboChapter_0.DropDownHeight = 240
        Me.cboChapter_0.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboChapter_0.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboChapter_0.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboChapter_0.FormattingEnabled = True
        Me.cboChapter_0.IntegralHeight = False
        Me.cboChapter_0.Location = New System.Drawing.Point(184, 308)
        Me.cboChapter_0.Name = "cboChapter_0"
        Me.cboChapter_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboChapter_0.Size = New System.Drawing.Size(112, 22)
        Me.cboChapter_0.TabIndex = 19
        '
        'lblChapterCapt
        '
        Me.lblChapterCapt.AutoSize = True
        Me.lblChapterCapt.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblChapterCapt.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblChapterCapt.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblChapterCapt.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblChapterCapt.Location = New System.Drawing.Point(8, 312)
        Me.lblChapterCapt.Name = "lblChapterCapt"
        Me.lblChapterCapt.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblChapterCapt.Size = New System.Drawing.Size(159, 14)
        Me.lblChapterCapt.TabIndex = 18
        Me.lblChapterCapt.Text = "Struktur der Wiki-Seite:§08899§"
        '
        'rtfLicence
        '
        Me.rtfLicence.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.rtfLicence.BackColor = System.Drawing.SystemColors.Highlight
        Me.rtfLicence.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.rtfLicence.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.rtfLicence.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.rtfLicence.Location = New System.Drawing.Point(144, 40)
        Me.rtfLicence.Name = "rtfLicence"
        Me.rtfLicence.ReadOnly = True
        Me.rtfLicence.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.Vertical
        Me.rtfLicence.Size = New System.Drawing.Size(616, 88)
        Me.rtfLicence.TabIndex = 2
        Me.rtfLicence.Text = "#"
        '
        'chkLicenceAgree
        '
        Me.chkLicenceAgree.AutoSize = True
        Me.chkLicenceAgree.BackColor = System.Drawing.SystemColors.Highlight
        Me.chkLicenceAgree.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkLicenceAgree.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkLicenceAgree.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.chkLicenceAgree.Location = New System.Drawing.Point(8, 136)
        Me.chkLicenceAgree.Name = "chkLicenceAgree"
        Me.chkLicenceAgree.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkLicenceAgree.Size = New System.Drawing.Size(425, 18)
        Me.chkLicenceAgree.TabIndex = 3
        Me.chkLicenceAgree.Text = "Ich habe die Bedingungen für den Upload verstanden und stimme ihnen zu§08900§"
        Me.chkLicenceAgree.UseVisualStyleBackColor = False
        '
        'lblSettings
        '
        Me.lblSettings.AutoSize = True
        Me.lblSettings.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblSettings.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSettings.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblSettings.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblSettings.Location = New System.Drawing.Point(8, 16)
        Me.lblSettings.Name = "lblSettings"
        Me.lblSettings.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSettings.Size = New System.Drawing.Size(669, 14)
        Me.lblSettings.TabIndex = 0
        Me.lblSettings.Text = "Bitte überprüfen Sie folgende Grundeinstellungen zur V+datei, die sich auf den Na" & _
            "men der Wiki-Seite auswirken:§08901§"
        '
        'lblChapterTitle
        '
        Me.lblChapterTitle.AutoSize = True
        Me.lblChapterTitle.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblChapterTitle.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblChapterTitle.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblChapterTitle.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblChapterTitle.Location = New System.Drawing.Point(8, 288)
        Me.lblChapterTitle.Name = "lblChapterTitle"
        Me.lblChapterTitle.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblChapterTitle.Size = New System.Drawing.Size(392, 14)
        Me.lblChapterTitle.TabIndex = 17
        Me.lblChapterTitle.Text = "Bitte geben Sie an, wie die Wiki-Seite strukturiert werden soll:§08902§"
        '
        'txtWikiPageName
        '
        Me.txtWikiPageName.AcceptsReturn = True
        Me.txtWikiPageName.BackColor = System.Drawing.SystemColors.Highlight
        Me.txtWikiPageName.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtWikiPageName.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtWikiPageName.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.txtWikiPageName.Location = New System.Drawing.Point(184, 117)
        Me.txtWikiPageName.MaxLength = 0
        Me.txtWikiPageName.Name = "txtWikiPageName"
        Me.txtWikiPageName.ReadOnly = True
        Me.txtWikiPageName.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtWikiPageName.Size = New System.Drawing.Size(152, 20)
        Me.txtWikiPageName.TabIndex = 8
        '
        'lblWikiPageName
        '
        Me.lblWikiPageName.AutoSize = True
        Me.lblWikiPageName.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblWikiPageName.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblWikiPageName.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblWikiPageName.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblWikiPageName.Location = New System.Drawing.Point(8, 120)
        Me.lblWikiPageName.Name = "lblWikiPageName"
        Me.lblWikiPageName.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblWikiPageName.Size = New System.Drawing.Size(148, 14)
        Me.lblWikiPageName.TabIndex = 7
        Me.lblWikiPageName.Text = "Name der Wiki-Seite:§08903§"
        '
        'lblInfo
        '
        Me.lblInfo.BackColor = System.Drawing.SystemColors.Control
        Me.lblInfo.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblInfo.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.lblInfo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblInfo.Location = New System.Drawing.Point(16, 40)
        Me.lblInfo.Name = "lblInfo"
        Me.lblInfo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblInfo.Size = New System.Drawing.Size(744, 32)
        Me.lblInfo.TabIndex = 1
        Me.lblInfo.Text = "#"
        '
        'lblLicence
        '
        Me.lblLicence.AutoSize = True
        Me.lblLicence.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblLicence.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblLicence.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblLicence.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblLicence.Location = New System.Drawing.Point(8, 16)
        Me.lblLicence.Name = "lblLicence"
        Me.lblLicence.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblLicence.Size = New System.Drawing.Size(633, 14)
        Me.lblLicence.TabIndex = 0
        Me.lblLicence.Text = "Sie dürfen die V+datei (= den 'Beitrag') nur als Wiki-Seite hochladen, wenn Sie d" & _
            "em Folgenden zustimmen:§08904§"
        '
        'lblCopyright
        '
        Me.lblCopyright.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblCopyright.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
        Me.lblCopyright.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblCopyright.Location = New System.Drawing.Point(8, 40)
        Me.lblCopyright.Name = "lblCopyright"
        Me.lblCopyright.Size = New System.Drawing.Size(136, 88)
        Me.lblCopyright.TabIndex = 1
        Me.lblCopyright.TabStop = True
        Me.lblCopyright.Text = "Das Kopieren urheberrechtlich geschützter Werke ist verboten!"
        Me.lblCopyright.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblTitle
        '
        Me.lblTitle.AutoSize = True
        Me.lblTitle.BackColor = System.Drawing.SystemColors.Control
        Me.lblTitle.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblTitle.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblTitle.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblTitle.Location = New System.Drawing.Point(16, 16)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblTitle.Size = New System.Drawing.Size(13, 14)
        Me.lblTitle.TabIndex = 0
        Me.lblTitle.Text = "#"
        '
        'cboChapter_2
        '
        Me.cboChapter_2.BackColor = System.Drawing.SystemColors.Window
        Me.cboChapter_2.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboChapter_2.DropDownHeight = 240
        Me.cboChapter_2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboChapter_2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboChapter_2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboChapter_2.FormattingEnabled = True
        Me.cboChapter_2.IntegralHeight = False
        Me.cboChapter_2.Location = New System.Drawing.Point(424, 308)
        Me.cboChapter_2.Name = "cboChapter_2"
        Me.cboChapter_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboChapter_2.Size = New System.Drawing.Size(112, 22)
        Me.cboChapter_2.TabIndex = 21
        '
        'rtfInfo
        '
        Me.rtfInfo.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.rtfInfo.BackColor = System.Drawing.SystemColors.Highlight
        Me.rtfInfo.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.rtfInfo.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.rtfInfo.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.rtfInfo.Location = New System.Drawing.Point(8, 212)
        Me.rtfInfo.Name = "rtfInfo"
        Me.rtfInfo.ReadOnly = True
        Me.rtfInfo.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.Vertical
        Me.rtfInfo.Size = New System.Drawing.Size(752, 56)
        Me.rtfInfo.TabIndex = 5
        Me.rtfInfo.Text = "#"
        '
        'tabWikiUpload
        '
        Me.tabWikiUpload.Controls.Add(Me.tpgSettings)
        Me.tabWikiUpload.Controls.Add(Me.tpgUpload)
        Me.tabWikiUpload.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.tabWikiUpload.Location = New System.Drawing.Point(8, 128)
        Me.tabWikiUpload.Name = "tabWikiUpload"
        Me.tabWikiUpload.SelectedIndex = 0
        Me.tabWikiUpload.Size = New System.Drawing.Size(776, 368)
        Me.tabWikiUpload.TabIndex = 5
        '
        'tpgSettings
        '
        Me.tpgSettings.BackColor = System.Drawing.SystemColors.Highlight
        Me.tpgSettings.Controls.Add(Me.lblFileNameHint)
        Me.tpgSettings.Controls.Add(Me.cboChapter_0)
        Me.tpgSettings.Controls.Add(Me.txtWikiPageName)
        Me.tpgSettings.Controls.Add(Me.cboStandardFolder)
        Me.tpgSettings.Controls.Add(Me.cboTargetGroup)
        Me.tpgSettings.Controls.Add(Me.txtFileName)
        Me.tpgSettings.Controls.Add(Me.txtReferences)
        Me.tpgSettings.Controls.Add(Me.txtComment)
        Me.tpgSettings.Controls.Add(Me.txtContents)
        Me.tpgSettings.Controls.Add(Me.Label4)
        Me.tpgSettings.Controls.Add(Me.lblReferences)
        Me.tpgSettings.Controls.Add(Me.lblComment)
        Me.tpgSettings.Controls.Add(Me.lblContents)
        Me.tpgSettings.Controls.Add(Me.cboChapter_3)
        Me.tpgSettings.Controls.Add(Me.cboChapter_2)
        Me.tpgSettings.Controls.Add(Me.lblSettings)
        Me.tpgSettings.Controls.Add(Me.cmdTestWikiPageName)
        Me.tpgSettings.Controls.Add(Me.lblTargetGroupCapt)
        Me.tpgSettings.Controls.Add(Me.lblStandardFolderCapt)
        Me.tpgSettings.Controls.Add(Me.lblWikiPageName)
        Me.tpgSettings.Controls.Add(Me.lblChapterTitle)
        Me.tpgSettings.Controls.Add(Me.lblFileName)
        Me.tpgSettings.Controls.Add(Me.cboChapter_1)
        Me.tpgSettings.Controls.Add(Me.lblChapterCapt)
        Me.tpgSettings.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.tpgSettings.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.tpgSettings.Location = New System.Drawing.Point(4, 23)
        Me.tpgSettings.Name = "tpgSettings"
        Me.tpgSettings.Padding = New System.Windows.Forms.Padding(3)
        Me.tpgSettings.Size = New System.Drawing.Size(768, 341)
        Me.tpgSettings.TabIndex = 0
        Me.tpgSettings.Text = "Einstellungen§08905§"
        '
        'lblFileNameHint
        '
        Me.lblFileNameHint.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblFileNameHint.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblFileNameHint.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFileNameHint.ForeColor = System.Drawing.Color.White
        Me.lblFileNameHint.Location = New System.Drawing.Point(344, 33)
        Me.lblFileNameHint.Name = "lblFileNameHint"
        Me.lblFileNameHint.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblFileNameHint.Size = New System.Drawing.Size(416, 82)
        Me.lblFileNameHint.TabIndex = 23
        Me.lblFileNameHint.Text = "#"
        Me.lblFileNameHint.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtReferences
        '
        Me.txtReferences.AcceptsReturn = True
        Me.txtReferences.BackColor = System.Drawing.SystemColors.Window
        Me.txtReferences.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtReferences.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtReferences.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtReferences.Location = New System.Drawing.Point(144, 253)
        Me.txtReferences.MaxLength = 0
        Me.txtReferences.Name = "txtReferences"
        Me.txtReferences.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtReferences.Size = New System.Drawing.Size(608, 20)
        Me.txtReferences.TabIndex = 16
        '
        'txtComment
        '
        Me.txtComment.AcceptsReturn = True
        Me.txtComment.BackColor = System.Drawing.SystemColors.Window
        Me.txtComment.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtComment.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtComment.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtComment.Location = New System.Drawing.Point(144, 213)
        Me.txtComment.MaxLength = 0
        Me.txtComment.Multiline = True
        Me.txtComment.Name = "txtComment"
        Me.txtComment.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtComment.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtComment.Size = New System.Drawing.Size(608, 35)
        Me.txtComment.TabIndex = 14
        '
        'txtContents
        '
        Me.txtContents.AcceptsReturn = True
        Me.txtContents.BackColor = System.Drawing.SystemColors.Window
        Me.txtContents.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtContents.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtContents.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtContents.Location = New System.Drawing.Point(144, 173)
        Me.txtContents.MaxLength = 0
        Me.txtContents.Multiline = True
        Me.txtContents.Name = "txtContents"
        Me.txtContents.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtContents.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtContents.Size = New System.Drawing.Size(608, 35)
        Me.txtContents.TabIndex = 12
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.SystemColors.Highlight
        Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label4.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Label4.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.Label4.Location = New System.Drawing.Point(8, 152)
        Me.Label4.Name = "Label4"
        Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label4.Size = New System.Drawing.Size(440, 14)
        Me.Label4.TabIndex = 10
        Me.Label4.Text = "Bitte überprüfen Sie die Angaben zum Inhalt und Ursprung der V+datei:§08906§"
        '
        'lblReferences
        '
        Me.lblReferences.AutoSize = True
        Me.lblReferences.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblReferences.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblReferences.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblReferences.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblReferences.Location = New System.Drawing.Point(8, 256)
        Me.lblReferences.Name = "lblReferences"
        Me.lblReferences.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblReferences.Size = New System.Drawing.Size(82, 14)
        Me.lblReferences.TabIndex = 15
        Me.lblReferences.Text = "Quelle:§08907§"
        '
        'lblComment
        '
        Me.lblComment.AutoSize = True
        Me.lblComment.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblComment.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblComment.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblComment.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblComment.Location = New System.Drawing.Point(8, 216)
        Me.lblComment.Name = "lblComment"
        Me.lblComment.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblComment.Size = New System.Drawing.Size(106, 14)
        Me.lblComment.TabIndex = 13
        Me.lblComment.Text = "Kommentar:§08908§"
        '
        'lblContents
        '
        Me.lblContents.AutoSize = True
        Me.lblContents.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblContents.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblContents.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblContents.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblContents.Location = New System.Drawing.Point(8, 176)
        Me.lblContents.Name = "lblContents"
        Me.lblContents.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblContents.Size = New System.Drawing.Size(149, 14)
        Me.lblContents.TabIndex = 11
        Me.lblContents.Text = "Inhaltsbeschreibung:§08909§"
        '
        'cboChapter_3
        '
        Me.cboChapter_3.BackColor = System.Drawing.SystemColors.Window
        Me.cboChapter_3.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboChapter_3.DropDownHeight = 240
        Me.cboChapter_3.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboChapter_3.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboChapter_3.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboChapter_3.FormattingEnabled = True
        Me.cboChapter_3.IntegralHeight = False
        Me.cboChapter_3.Location = New System.Drawing.Point(544, 308)
        Me.cboChapter_3.Name = "cboChapter_3"
        Me.cboChapter_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboChapter_3.Size = New System.Drawing.Size(112, 22)
        Me.cboChapter_3.TabIndex = 22
        '
        'tpgUpload
        '
        Me.tpgUpload.BackColor = System.Drawing.SystemColors.Highlight
        Me.tpgUpload.Controls.Add(Me.lblPatience)
        Me.tpgUpload.Controls.Add(Me.lblUploadTime)
        Me.tpgUpload.Controls.Add(Me.lblWikiPageLink)
        Me.tpgUpload.Controls.Add(Me.lblStatus)
        Me.tpgUpload.Controls.Add(Me.rtfInfo)
        Me.tpgUpload.Controls.Add(Me.lblLicence)
        Me.tpgUpload.Controls.Add(Me.lblCopyright)
        Me.tpgUpload.Controls.Add(Me.cmdUpload)
        Me.tpgUpload.Controls.Add(Me.rtfLicence)
        Me.tpgUpload.Controls.Add(Me.chkLicenceAgree)
        Me.tpgUpload.Controls.Add(Me.lblBorder1)
        Me.tpgUpload.Controls.Add(Me.lblBorder2)
        Me.tpgUpload.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.tpgUpload.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.tpgUpload.Location = New System.Drawing.Point(4, 23)
        Me.tpgUpload.Name = "tpgUpload"
        Me.tpgUpload.Padding = New System.Windows.Forms.Padding(3)
        Me.tpgUpload.Size = New System.Drawing.Size(768, 341)
        Me.tpgUpload.TabIndex = 1
        Me.tpgUpload.Text = "Upload§08910§"
        '
        'lblPatience
        '
        Me.lblPatience.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblPatience.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblPatience.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblPatience.Location = New System.Drawing.Point(40, 280)
        Me.lblPatience.Name = "lblPatience"
        Me.lblPatience.Size = New System.Drawing.Size(688, 48)
        Me.lblPatience.TabIndex = 11
        Me.lblPatience.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblPatience.Visible = False
        '
        'lblUploadTime
        '
        Me.lblUploadTime.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblUploadTime.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.lblUploadTime.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblUploadTime.Location = New System.Drawing.Point(720, 165)
        Me.lblUploadTime.Name = "lblUploadTime"
        Me.lblUploadTime.Size = New System.Drawing.Size(40, 14)
        Me.lblUploadTime.TabIndex = 10
        Me.lblUploadTime.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.lblUploadTime.Visible = False
        '
        'lblWikiPageLink
        '
        Me.lblWikiPageLink.AutoSize = True
        Me.lblWikiPageLink.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblWikiPageLink.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblWikiPageLink.Font = New System.Drawing.Font("Arial", 8.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblWikiPageLink.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblWikiPageLink.Location = New System.Drawing.Point(264, 184)
        Me.lblWikiPageLink.Name = "lblWikiPageLink"
        Me.lblWikiPageLink.Size = New System.Drawing.Size(19, 14)
        Me.lblWikiPageLink.TabIndex = 9
        Me.lblWikiPageLink.Text = "    "
        Me.lblWikiPageLink.Visible = False
        '
        'lblStatus
        '
        Me.lblStatus.AutoSize = True
        Me.lblStatus.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblStatus.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.lblStatus.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblStatus.Location = New System.Drawing.Point(264, 165)
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.Size = New System.Drawing.Size(19, 14)
        Me.lblStatus.TabIndex = 6
        Me.lblStatus.Text = "    "
        '
        'lblBorder1
        '
        Me.lblBorder1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblBorder1.BackColor = System.Drawing.Color.Red
        Me.lblBorder1.ForeColor = System.Drawing.Color.White
        Me.lblBorder1.Location = New System.Drawing.Point(7, 39)
        Me.lblBorder1.Name = "lblBorder1"
        Me.lblBorder1.Size = New System.Drawing.Size(754, 90)
        Me.lblBorder1.TabIndex = 7
        '
        'lblBorder2
        '
        Me.lblBorder2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblBorder2.BackColor = System.Drawing.Color.Red
        Me.lblBorder2.ForeColor = System.Drawing.Color.White
        Me.lblBorder2.Location = New System.Drawing.Point(7, 211)
        Me.lblBorder2.Name = "lblBorder2"
        Me.lblBorder2.Size = New System.Drawing.Size(754, 58)
        Me.lblBorder2.TabIndex = 8
        '
        'timUploadTime
        '
        Me.timUploadTime.Interval = 200
        '
        'chkAutoClose
        '
        Me.chkAutoClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.chkAutoClose.AutoSize = True
        Me.chkAutoClose.BackColor = System.Drawing.SystemColors.Control
        Me.chkAutoClose.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkAutoClose.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkAutoClose.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkAutoClose.Location = New System.Drawing.Point(24, 514)
        Me.chkAutoClose.Name = "chkAutoClose"
        Me.chkAutoClose.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkAutoClose.Size = New System.Drawing.Size(347, 18)
        Me.chkAutoClose.TabIndex = 7
        Me.chkAutoClose.Text = "Fenster nach erfolgreichem Upload automatisch schließen§08911§"
        Me.chkAutoClose.UseVisualStyleBackColor = False
        '
        'frmWikiUpload
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(794, 540)
        Me.Controls.Add(Me.chkAutoClose)
        Me.Controls.Add(Me.tabWikiUpload)
        Me.Controls.Add(Me.lblTitle)
        Me.Controls.Add(Me.lblInfo)
        Me.Controls.Add(Me.cmdWikiRef)
        Me.Controls.Add(Me.cboWiki)
        Me.Controls.Add(Me.lblWiki)
        Me.Controls.Add(Me.cmdCancel)
        Me.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.HelpButton = True
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmWikiUpload"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.tabWikiUpload.ResumeLayout(False)
        Me.tpgSettings.ResumeLayout(False)
        Me.tpgSettings.PerformLayout()
        Me.tpgUpload.ResumeLayout(False)
        Me.tpgUpload.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Public WithEvents cmdCancel As System.Windows.Forms.Button
    Public WithEvents cmdUpload As System.Windows.Forms.Button
    Friend WithEvents lblWiki As System.Windows.Forms.Label
    Friend WithEvents cboWiki As System.Windows.Forms.ComboBox
    Public WithEvents cmdWikiRef As System.Windows.Forms.Button
    Public WithEvents txtFileName As System.Windows.Forms.TextBox
    Public WithEvents lblFileName As System.Windows.Forms.Label
    Public WithEvents cboTargetGroup As System.Windows.Forms.ComboBox
    Public WithEvents cboStandardFolder As System.Windows.Forms.ComboBox
    Public WithEvents lblStandardFolderCapt As System.Windows.Forms.Label
    Public WithEvents lblTargetGroupCapt As System.Windows.Forms.Label
    Public WithEvents cboChapter_1 As System.Windows.Forms.ComboBox
    Public WithEvents cboChapter_0 As System.Windows.Forms.ComboBox
    Public WithEvents lblChapterCapt As System.Windows.Forms.Label
    Friend WithEvents rtfLicence As System.Windows.Forms.RichTextBox
    Public WithEvents chkLicenceAgree As System.Windows.Forms.CheckBox
    Public WithEvents lblSettings As System.Windows.Forms.Label
    Public WithEvents lblChapterTitle As System.Windows.Forms.Label
    Public WithEvents txtWikiPageName As System.Windows.Forms.TextBox
    Public WithEvents lblWikiPageName As System.Windows.Forms.Label
    Public WithEvents lblInfo As System.Windows.Forms.Label
    Public WithEvents lblLicence As System.Windows.Forms.Label
    Friend WithEvents lblCopyright As System.Windows.Forms.LinkLabel
    Public WithEvents lblTitle As System.Windows.Forms.Label
    Public WithEvents cmdTestWikiPageName As System.Windows.Forms.Button
    Public WithEvents cboChapter_2 As System.Windows.Forms.ComboBox
    Friend WithEvents rtfInfo As System.Windows.Forms.RichTextBox
    Friend WithEvents tabWikiUpload As System.Windows.Forms.TabControl
    Friend WithEvents tpgSettings As System.Windows.Forms.TabPage
    Friend WithEvents tpgUpload As System.Windows.Forms.TabPage
    Public WithEvents cboChapter_3 As System.Windows.Forms.ComboBox
    Friend WithEvents lblStatus As System.Windows.Forms.Label
    Friend WithEvents lblBorder1 As System.Windows.Forms.Label
    Friend WithEvents lblBorder2 As System.Windows.Forms.Label
    Friend WithEvents lblWikiPageLink As System.Windows.Forms.Label
    Friend WithEvents lblUploadTime As System.Windows.Forms.Label
    Friend WithEvents timUploadTime As System.Windows.Forms.Timer
    Public WithEvents chkAutoClose As System.Windows.Forms.CheckBox
    Friend WithEvents lblPatience As System.Windows.Forms.Label
    Public WithEvents lblReferences As System.Windows.Forms.Label
    Public WithEvents txtReferences As System.Windows.Forms.TextBox
    Public WithEvents lblComment As System.Windows.Forms.Label
    Public WithEvents txtComment As System.Windows.Forms.TextBox
    Public WithEvents lblContents As System.Windows.Forms.Label
    Public WithEvents txtContents As System.Windows.Forms.TextBox
    Public WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents lblFileNameHint As System.Windows.Forms.Label
End Class
