<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmImportWeb
    Inherits System.Windows.Forms.Form

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    Public ToolTip1 As System.Windows.Forms.ToolTip
    Public WithEvents cmdStop As System.Windows.Forms.Button
    Public WithEvents lblInfoTitle As System.Windows.Forms.Label
    Public WithEvents lblInfo As System.Windows.Forms.Label
    Public WithEvents pnlInfo As System.Windows.Forms.Panel
    Public WithEvents chkSubmitAllow As System.Windows.Forms.CheckBox
    Public WithEvents cmdNewsAll As System.Windows.Forms.Button
    Public WithEvents lstGroup As System.Windows.Forms.CheckedListBox
    Public WithEvents chkNewsAuto As System.Windows.Forms.CheckBox
    Public WithEvents cmdNewsNew As System.Windows.Forms.Button
    Public WithEvents lblSubmitAllow As System.Windows.Forms.Label
    Public WithEvents lblGroup As System.Windows.Forms.Label
    Public WithEvents lblNews As System.Windows.Forms.Label
    Public WithEvents pnlGroupAndNews As System.Windows.Forms.Panel
    Public WithEvents lblStat As System.Windows.Forms.Label
    Public WithEvents lblBytesCompr_1 As System.Windows.Forms.Label
    Public WithEvents lblBytesCompr_0 As System.Windows.Forms.Label
    Public WithEvents lblBytesComprCapt As System.Windows.Forms.Label
    Public WithEvents lblVocs_1 As System.Windows.Forms.Label
    Public WithEvents lblVocs_0 As System.Windows.Forms.Label
    Public WithEvents lblFiles_1 As System.Windows.Forms.Label
    Public WithEvents lblFiles_0 As System.Windows.Forms.Label
    Public WithEvents lblFolders_1 As System.Windows.Forms.Label
    Public WithEvents lblFolders_0 As System.Windows.Forms.Label
    Public WithEvents lblFolder As System.Windows.Forms.Label
    Public WithEvents lblSelection As System.Windows.Forms.Label
    Public WithEvents lblTable As System.Windows.Forms.Label
    Public WithEvents lblVocsCapt As System.Windows.Forms.Label
    Public WithEvents lblFilesCapt As System.Windows.Forms.Label
    Public WithEvents lblFoldersCapt As System.Windows.Forms.Label
    Public WithEvents pnlStats As System.Windows.Forms.Panel
    Public WithEvents optPrivate_0 As System.Windows.Forms.RadioButton
    Public WithEvents txtDate As System.Windows.Forms.TextBox
    Public WithEvents chkFilterDate As System.Windows.Forms.CheckBox
    Public WithEvents chkFilterNew As System.Windows.Forms.CheckBox
    Public WithEvents cboSortWeb_1 As System.Windows.Forms.ComboBox
    Public WithEvents cboSortWeb_2 As System.Windows.Forms.ComboBox
    Public WithEvents optPrivate_1 As System.Windows.Forms.RadioButton
    Public WithEvents lblFilter As System.Windows.Forms.Label
    Public WithEvents lblSortWeb As System.Windows.Forms.Label
    Public WithEvents lblPrivate As System.Windows.Forms.Label
    Public WithEvents lblWeb As System.Windows.Forms.Label
    Public WithEvents lblNoFiles As System.Windows.Forms.Label
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.optPrivate_0 = New System.Windows.Forms.RadioButton
        Me.optPrivate_1 = New System.Windows.Forms.RadioButton
        Me.cmdPreview = New System.Windows.Forms.Button
        Me.cmdDownload = New System.Windows.Forms.Button
        Me.lstWikiRefs = New System.Windows.Forms.CheckedListBox
        Me.cmdAddWikiRef = New System.Windows.Forms.Button
        Me.cmdDownloadLinklessPage = New System.Windows.Forms.Button
        Me.cmdNewsAll = New System.Windows.Forms.Button
        Me.cmdNewsNew = New System.Windows.Forms.Button
        Me.pnlInfo = New System.Windows.Forms.Panel
        Me.lblInfo = New System.Windows.Forms.Label
        Me.lblInfoTitle = New System.Windows.Forms.Label
        Me.cmdStop = New System.Windows.Forms.Button
        Me.pnlGroupAndNews = New System.Windows.Forms.Panel
        Me.pnlLocation = New System.Windows.Forms.Panel
        Me.lblPrivate = New System.Windows.Forms.Label
        Me.pnlSubmit = New System.Windows.Forms.Panel
        Me.chkSubmitAllow = New System.Windows.Forms.CheckBox
        Me.lblSubmitAllow = New System.Windows.Forms.Label
        Me.pnlNews = New System.Windows.Forms.Panel
        Me.chkNewsAuto = New System.Windows.Forms.CheckBox
        Me.lblNews = New System.Windows.Forms.Label
        Me.pnlGroup = New System.Windows.Forms.Panel
        Me.lstFolder = New System.Windows.Forms.CheckedListBox
        Me.lstGroup = New System.Windows.Forms.CheckedListBox
        Me.lblGroup = New System.Windows.Forms.Label
        Me.pnlFilter = New System.Windows.Forms.Panel
        Me.txtDate = New System.Windows.Forms.TextBox
        Me.chkFilterDate = New System.Windows.Forms.CheckBox
        Me.chkFilterNew = New System.Windows.Forms.CheckBox
        Me.lblFilter = New System.Windows.Forms.Label
        Me.pnlSort = New System.Windows.Forms.Panel
        Me.cboSortWeb_1 = New System.Windows.Forms.ComboBox
        Me.cboSortWeb_2 = New System.Windows.Forms.ComboBox
        Me.lblSortWeb = New System.Windows.Forms.Label
        Me.pnlStats = New System.Windows.Forms.Panel
        Me.lblBytesCompr_1 = New System.Windows.Forms.Label
        Me.lblVocs_1 = New System.Windows.Forms.Label
        Me.lblFiles_1 = New System.Windows.Forms.Label
        Me.lblFolders_1 = New System.Windows.Forms.Label
        Me.lblSelection = New System.Windows.Forms.Label
        Me.lblStat = New System.Windows.Forms.Label
        Me.lblBytesCompr_0 = New System.Windows.Forms.Label
        Me.lblBytesComprCapt = New System.Windows.Forms.Label
        Me.lblVocs_0 = New System.Windows.Forms.Label
        Me.lblFiles_0 = New System.Windows.Forms.Label
        Me.lblFolders_0 = New System.Windows.Forms.Label
        Me.lblTable = New System.Windows.Forms.Label
        Me.lblVocsCapt = New System.Windows.Forms.Label
        Me.lblFilesCapt = New System.Windows.Forms.Label
        Me.lblFoldersCapt = New System.Windows.Forms.Label
        Me.txtFileInfo = New System.Windows.Forms.TextBox
        Me.lblFolder = New System.Windows.Forms.Label
        Me.lblWeb = New System.Windows.Forms.Label
        Me.lblNoFiles = New System.Windows.Forms.Label
        Me.cmdOK = New System.Windows.Forms.Button
        Me.lvwWeb = New System.Windows.Forms.ListView
        Me.pnlWebFile = New System.Windows.Forms.Panel
        Me.lblFileName = New System.Windows.Forms.Label
        Me.timDownloadManager = New System.Windows.Forms.Timer(Me.components)
        Me.lblDownloadManagerStatus = New System.Windows.Forms.Label
        Me.pnlInfo.SuspendLayout()
        Me.pnlGroupAndNews.SuspendLayout()
        Me.pnlLocation.SuspendLayout()
        Me.pnlSubmit.SuspendLayout()
        Me.pnlNews.SuspendLayout()
        Me.pnlGroup.SuspendLayout()
        Me.pnlFilter.SuspendLayout()
        Me.pnlSort.SuspendLayout()
        Me.pnlStats.SuspendLayout()
        Me.pnlWebFile.SuspendLayout()
        Me.SuspendLayout()
        '
        'optPrivate_0
        '
        Me.optPrivate_0.AutoSize = True
        Me.optPrivate_0.BackColor = System.Drawing.SystemColors.Highlight
        Me.optPrivate_0.Cursor = System.Windows.Forms.Cursors.Default
        Me.optPrivate_0.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optPrivate_0.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.optPrivate_0.Location = New System.Drawing.Point(8, 28)
        Me.optPrivate_0.Name = "optPrivate_0"
        Me.optPrivate_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optPrivate_0.Size = New System.Drawing.Size(189, 18)
        Me.optPrivate_0.TabIndex = 1
        Me.optPrivate_0.Text = "Als &öffentliche V+dateien§01957§"
        Me.ToolTip1.SetToolTip(Me.optPrivate_0, "Öffentliche V+dateien sind allen Anwendern auf diesem System zugänglich§01958§")
        Me.optPrivate_0.UseVisualStyleBackColor = False
        '
        'optPrivate_1
        '
        Me.optPrivate_1.AutoSize = True
        Me.optPrivate_1.BackColor = System.Drawing.SystemColors.Highlight
        Me.optPrivate_1.Checked = True
        Me.optPrivate_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.optPrivate_1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optPrivate_1.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.optPrivate_1.Location = New System.Drawing.Point(8, 48)
        Me.optPrivate_1.Name = "optPrivate_1"
        Me.optPrivate_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optPrivate_1.Size = New System.Drawing.Size(194, 18)
        Me.optPrivate_1.TabIndex = 2
        Me.optPrivate_1.TabStop = True
        Me.optPrivate_1.Text = "Als &persönliche V+dateien§01959§"
        Me.ToolTip1.SetToolTip(Me.optPrivate_1, "Persönliche V+dateien werden unter Ihrem Kürzel gespeichert und sind daher nur Ih" & _
                "nen zugänglich§01960§")
        Me.optPrivate_1.UseVisualStyleBackColor = False
        '
        'cmdPreview
        '
        Me.cmdPreview.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdPreview.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdPreview.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdPreview.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdPreview.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdPreview.Location = New System.Drawing.Point(144, 5)
        Me.cmdPreview.Name = "cmdPreview"
        Me.cmdPreview.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdPreview.Size = New System.Drawing.Size(80, 23)
        Me.cmdPreview.TabIndex = 3
        Me.cmdPreview.Text = "&Vorschau ...§08817§"
        Me.ToolTip1.SetToolTip(Me.cmdPreview, "Öffnet eine Vorschau-Seite zur ausgewählten V+datei im Internet§08818§")
        Me.cmdPreview.UseVisualStyleBackColor = False
        Me.cmdPreview.Visible = False
        '
        'cmdDownload
        '
        Me.cmdDownload.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdDownload.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.cmdDownload.Location = New System.Drawing.Point(400, 468)
        Me.cmdDownload.Name = "cmdDownload"
        Me.cmdDownload.Size = New System.Drawing.Size(38, 37)
        Me.cmdDownload.TabIndex = 51
        Me.ToolTip1.SetToolTip(Me.cmdDownload, "Download der ausgewählten V+dateien starten§08819§")
        Me.cmdDownload.UseVisualStyleBackColor = True
        '
        'lstWikiRefs
        '
        Me.lstWikiRefs.BackColor = System.Drawing.SystemColors.Window
        Me.lstWikiRefs.CheckOnClick = True
        Me.lstWikiRefs.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstWikiRefs.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstWikiRefs.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstWikiRefs.FormattingEnabled = True
        Me.lstWikiRefs.Location = New System.Drawing.Point(8, 72)
        Me.lstWikiRefs.Name = "lstWikiRefs"
        Me.lstWikiRefs.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstWikiRefs.Size = New System.Drawing.Size(152, 49)
        Me.lstWikiRefs.TabIndex = 4
        Me.ToolTip1.SetToolTip(Me.lstWikiRefs, "Wählen Sie hier die Wikis, in denen nach verfügbaren Download-Dateien gesucht wer" & _
                "den soll§08820§")
        Me.lstWikiRefs.Visible = False
        '
        'cmdAddWikiRef
        '
        Me.cmdAddWikiRef.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdAddWikiRef.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdAddWikiRef.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdAddWikiRef.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdAddWikiRef.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdAddWikiRef.Location = New System.Drawing.Point(160, 72)
        Me.cmdAddWikiRef.Name = "cmdAddWikiRef"
        Me.cmdAddWikiRef.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdAddWikiRef.Size = New System.Drawing.Size(20, 23)
        Me.cmdAddWikiRef.TabIndex = 5
        Me.cmdAddWikiRef.Text = "+"
        Me.ToolTip1.SetToolTip(Me.cmdAddWikiRef, "Neues Wiki hinzufügen§08822§")
        Me.cmdAddWikiRef.UseVisualStyleBackColor = False
        Me.cmdAddWikiRef.Visible = False
        '
        'cmdDownloadLinklessPage
        '
        Me.cmdDownloadLinklessPage.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdDownloadLinklessPage.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdDownloadLinklessPage.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdDownloadLinklessPage.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdDownloadLinklessPage.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdDownloadLinklessPage.Location = New System.Drawing.Point(160, 96)
        Me.cmdDownloadLinklessPage.Name = "cmdDownloadLinklessPage"
        Me.cmdDownloadLinklessPage.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdDownloadLinklessPage.Size = New System.Drawing.Size(20, 23)
        Me.cmdDownloadLinklessPage.TabIndex = 6
        Me.cmdDownloadLinklessPage.Text = "D"
        Me.ToolTip1.SetToolTip(Me.cmdDownloadLinklessPage, "Wiki-Seite ohne Index-Verweise downloaden§§§§")
        Me.cmdDownloadLinklessPage.UseVisualStyleBackColor = False
        Me.cmdDownloadLinklessPage.Visible = False
        '
        'cmdNewsAll
        '
        Me.cmdNewsAll.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdNewsAll.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdNewsAll.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdNewsAll.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdNewsAll.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdNewsAll.Location = New System.Drawing.Point(92, 46)
        Me.cmdNewsAll.Name = "cmdNewsAll"
        Me.cmdNewsAll.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdNewsAll.Size = New System.Drawing.Size(84, 22)
        Me.cmdNewsAll.TabIndex = 3
        Me.cmdNewsAll.Text = "A&lle {{News anzeigen}}§01953§"
        Me.cmdNewsAll.UseVisualStyleBackColor = False
        '
        'cmdNewsNew
        '
        Me.cmdNewsNew.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdNewsNew.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdNewsNew.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdNewsNew.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdNewsNew.Location = New System.Drawing.Point(8, 46)
        Me.cmdNewsNew.Name = "cmdNewsNew"
        Me.cmdNewsNew.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdNewsNew.Size = New System.Drawing.Size(84, 22)
        Me.cmdNewsNew.TabIndex = 2
        Me.cmdNewsNew.Text = "&Neue {{News anzeigen}}§01955§"
        Me.cmdNewsNew.UseVisualStyleBackColor = False
        '
        'pnlInfo
        '
        Me.pnlInfo.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlInfo.BackColor = System.Drawing.SystemColors.Highlight
        Me.pnlInfo.Controls.Add(Me.lblInfo)
        Me.pnlInfo.Controls.Add(Me.lblInfoTitle)
        Me.pnlInfo.Cursor = System.Windows.Forms.Cursors.Default
        Me.pnlInfo.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pnlInfo.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.pnlInfo.Location = New System.Drawing.Point(400, 340)
        Me.pnlInfo.Name = "pnlInfo"
        Me.pnlInfo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.pnlInfo.Size = New System.Drawing.Size(232, 128)
        Me.pnlInfo.TabIndex = 6
        '
        'lblInfo
        '
        Me.lblInfo.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblInfo.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblInfo.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblInfo.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInfo.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblInfo.Location = New System.Drawing.Point(8, 28)
        Me.lblInfo.Name = "lblInfo"
        Me.lblInfo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblInfo.Size = New System.Drawing.Size(209, 100)
        Me.lblInfo.TabIndex = 1
        Me.lblInfo.Text = "#"
        Me.lblInfo.Visible = False
        '
        'lblInfoTitle
        '
        Me.lblInfoTitle.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblInfoTitle.AutoSize = True
        Me.lblInfoTitle.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblInfoTitle.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblInfoTitle.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInfoTitle.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblInfoTitle.Location = New System.Drawing.Point(8, 8)
        Me.lblInfoTitle.Name = "lblInfoTitle"
        Me.lblInfoTitle.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblInfoTitle.Size = New System.Drawing.Size(151, 14)
        Me.lblInfoTitle.TabIndex = 0
        Me.lblInfoTitle.Text = "Wichtiger Hinweis:§01963§"
        Me.lblInfoTitle.Visible = False
        '
        'cmdStop
        '
        Me.cmdStop.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdStop.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdStop.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdStop.Enabled = False
        Me.cmdStop.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdStop.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdStop.Location = New System.Drawing.Point(400, 508)
        Me.cmdStop.Name = "cmdStop"
        Me.cmdStop.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdStop.Size = New System.Drawing.Size(112, 25)
        Me.cmdStop.TabIndex = 6
        Me.cmdStop.Text = "&Abbrechen§01961§"
        Me.cmdStop.UseVisualStyleBackColor = False
        '
        'pnlGroupAndNews
        '
        Me.pnlGroupAndNews.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.pnlGroupAndNews.BackColor = System.Drawing.SystemColors.Highlight
        Me.pnlGroupAndNews.Controls.Add(Me.pnlLocation)
        Me.pnlGroupAndNews.Controls.Add(Me.pnlSubmit)
        Me.pnlGroupAndNews.Controls.Add(Me.pnlNews)
        Me.pnlGroupAndNews.Controls.Add(Me.pnlGroup)
        Me.pnlGroupAndNews.Controls.Add(Me.pnlFilter)
        Me.pnlGroupAndNews.Controls.Add(Me.pnlSort)
        Me.pnlGroupAndNews.Cursor = System.Windows.Forms.Cursors.Default
        Me.pnlGroupAndNews.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pnlGroupAndNews.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.pnlGroupAndNews.Location = New System.Drawing.Point(8, 8)
        Me.pnlGroupAndNews.Name = "pnlGroupAndNews"
        Me.pnlGroupAndNews.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.pnlGroupAndNews.Size = New System.Drawing.Size(184, 532)
        Me.pnlGroupAndNews.TabIndex = 0
        Me.pnlGroupAndNews.Visible = False
        '
        'pnlLocation
        '
        Me.pnlLocation.Controls.Add(Me.optPrivate_0)
        Me.pnlLocation.Controls.Add(Me.optPrivate_1)
        Me.pnlLocation.Controls.Add(Me.lblPrivate)
        Me.pnlLocation.Location = New System.Drawing.Point(0, 450)
        Me.pnlLocation.Name = "pnlLocation"
        Me.pnlLocation.Size = New System.Drawing.Size(184, 72)
        Me.pnlLocation.TabIndex = 5
        '
        'lblPrivate
        '
        Me.lblPrivate.AutoSize = True
        Me.lblPrivate.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblPrivate.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPrivate.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPrivate.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblPrivate.Location = New System.Drawing.Point(8, 8)
        Me.lblPrivate.Name = "lblPrivate"
        Me.lblPrivate.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPrivate.Size = New System.Drawing.Size(152, 14)
        Me.lblPrivate.TabIndex = 0
        Me.lblPrivate.Text = "Dateien speichern:§01969§"
        '
        'pnlSubmit
        '
        Me.pnlSubmit.Controls.Add(Me.chkSubmitAllow)
        Me.pnlSubmit.Controls.Add(Me.lblSubmitAllow)
        Me.pnlSubmit.Location = New System.Drawing.Point(0, 330)
        Me.pnlSubmit.Name = "pnlSubmit"
        Me.pnlSubmit.Size = New System.Drawing.Size(184, 48)
        Me.pnlSubmit.TabIndex = 4
        '
        'chkSubmitAllow
        '
        Me.chkSubmitAllow.AutoSize = True
        Me.chkSubmitAllow.BackColor = System.Drawing.SystemColors.Highlight
        Me.chkSubmitAllow.Checked = True
        Me.chkSubmitAllow.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkSubmitAllow.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkSubmitAllow.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkSubmitAllow.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.chkSubmitAllow.Location = New System.Drawing.Point(8, 26)
        Me.chkSubmitAllow.Name = "chkSubmitAllow"
        Me.chkSubmitAllow.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkSubmitAllow.Size = New System.Drawing.Size(187, 18)
        Me.chkSubmitAllow.TabIndex = 1
        Me.chkSubmitAllow.Text = "{{Ich bin}} Einverstanden§01968§"
        Me.chkSubmitAllow.UseVisualStyleBackColor = False
        '
        'lblSubmitAllow
        '
        Me.lblSubmitAllow.AutoSize = True
        Me.lblSubmitAllow.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblSubmitAllow.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSubmitAllow.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSubmitAllow.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblSubmitAllow.Location = New System.Drawing.Point(8, 8)
        Me.lblSubmitAllow.Name = "lblSubmitAllow"
        Me.lblSubmitAllow.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSubmitAllow.Size = New System.Drawing.Size(138, 14)
        Me.lblSubmitAllow.TabIndex = 0
        Me.lblSubmitAllow.Text = "Statistik-Upload:§01974§"
        '
        'pnlNews
        '
        Me.pnlNews.Controls.Add(Me.cmdNewsAll)
        Me.pnlNews.Controls.Add(Me.chkNewsAuto)
        Me.pnlNews.Controls.Add(Me.cmdNewsNew)
        Me.pnlNews.Controls.Add(Me.lblNews)
        Me.pnlNews.Location = New System.Drawing.Point(0, 378)
        Me.pnlNews.Name = "pnlNews"
        Me.pnlNews.Size = New System.Drawing.Size(184, 72)
        Me.pnlNews.TabIndex = 3
        '
        'chkNewsAuto
        '
        Me.chkNewsAuto.AutoSize = True
        Me.chkNewsAuto.BackColor = System.Drawing.SystemColors.Highlight
        Me.chkNewsAuto.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkNewsAuto.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkNewsAuto.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.chkNewsAuto.Location = New System.Drawing.Point(8, 28)
        Me.chkNewsAuto.Name = "chkNewsAuto"
        Me.chkNewsAuto.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkNewsAuto.Size = New System.Drawing.Size(223, 18)
        Me.chkNewsAuto.TabIndex = 1
        Me.chkNewsAuto.Text = "Auto&matisch {{News anzeigen}}§01972§"
        Me.chkNewsAuto.UseVisualStyleBackColor = False
        '
        'lblNews
        '
        Me.lblNews.AutoSize = True
        Me.lblNews.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblNews.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblNews.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNews.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblNews.Location = New System.Drawing.Point(8, 8)
        Me.lblNews.Name = "lblNews"
        Me.lblNews.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblNews.Size = New System.Drawing.Size(136, 14)
        Me.lblNews.TabIndex = 0
        Me.lblNews.Text = "News anzeigen:§01976§"
        '
        'pnlGroup
        '
        Me.pnlGroup.Controls.Add(Me.lstFolder)
        Me.pnlGroup.Controls.Add(Me.lstGroup)
        Me.pnlGroup.Controls.Add(Me.lblGroup)
        Me.pnlGroup.Location = New System.Drawing.Point(0, 208)
        Me.pnlGroup.Name = "pnlGroup"
        Me.pnlGroup.Size = New System.Drawing.Size(184, 122)
        Me.pnlGroup.TabIndex = 2
        '
        'lstFolder
        '
        Me.lstFolder.BackColor = System.Drawing.SystemColors.Window
        Me.lstFolder.CheckOnClick = True
        Me.lstFolder.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstFolder.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstFolder.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstFolder.FormattingEnabled = True
        Me.lstFolder.Location = New System.Drawing.Point(8, 28)
        Me.lstFolder.Name = "lstFolder"
        Me.lstFolder.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstFolder.Size = New System.Drawing.Size(168, 79)
        Me.lstFolder.TabIndex = 1
        Me.lstFolder.Visible = False
        '
        'lstGroup
        '
        Me.lstGroup.BackColor = System.Drawing.SystemColors.Window
        Me.lstGroup.CheckOnClick = True
        Me.lstGroup.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstGroup.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstGroup.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstGroup.FormattingEnabled = True
        Me.lstGroup.Location = New System.Drawing.Point(8, 28)
        Me.lstGroup.Name = "lstGroup"
        Me.lstGroup.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstGroup.Size = New System.Drawing.Size(168, 79)
        Me.lstGroup.Sorted = True
        Me.lstGroup.TabIndex = 1
        '
        'lblGroup
        '
        Me.lblGroup.AutoSize = True
        Me.lblGroup.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblGroup.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblGroup.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblGroup.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblGroup.Location = New System.Drawing.Point(8, 8)
        Me.lblGroup.Name = "lblGroup"
        Me.lblGroup.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblGroup.Size = New System.Drawing.Size(199, 14)
        Me.lblGroup.TabIndex = 0
        Me.lblGroup.Text = "Sprachen und Sachgebiete:§08823§"
        '
        'pnlFilter
        '
        Me.pnlFilter.Controls.Add(Me.cmdDownloadLinklessPage)
        Me.pnlFilter.Controls.Add(Me.cmdAddWikiRef)
        Me.pnlFilter.Controls.Add(Me.lstWikiRefs)
        Me.pnlFilter.Controls.Add(Me.txtDate)
        Me.pnlFilter.Controls.Add(Me.chkFilterDate)
        Me.pnlFilter.Controls.Add(Me.chkFilterNew)
        Me.pnlFilter.Controls.Add(Me.lblFilter)
        Me.pnlFilter.Location = New System.Drawing.Point(0, 80)
        Me.pnlFilter.Name = "pnlFilter"
        Me.pnlFilter.Size = New System.Drawing.Size(184, 128)
        Me.pnlFilter.TabIndex = 1
        '
        'txtDate
        '
        Me.txtDate.AcceptsReturn = True
        Me.txtDate.BackColor = System.Drawing.SystemColors.Window
        Me.txtDate.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtDate.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDate.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtDate.Location = New System.Drawing.Point(112, 46)
        Me.txtDate.MaxLength = 0
        Me.txtDate.Name = "txtDate"
        Me.txtDate.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtDate.Size = New System.Drawing.Size(65, 20)
        Me.txtDate.TabIndex = 3
        Me.txtDate.Text = "01.10.2006§01967§"
        '
        'chkFilterDate
        '
        Me.chkFilterDate.AutoSize = True
        Me.chkFilterDate.BackColor = System.Drawing.SystemColors.Highlight
        Me.chkFilterDate.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkFilterDate.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkFilterDate.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.chkFilterDate.Location = New System.Drawing.Point(8, 48)
        Me.chkFilterDate.Name = "chkFilterDate"
        Me.chkFilterDate.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkFilterDate.Size = New System.Drawing.Size(212, 18)
        Me.chkFilterDate.TabIndex = 2
        Me.chkFilterDate.Text = "Nur Dateien ab {{31.12.2008}}§01970§"
        Me.chkFilterDate.UseVisualStyleBackColor = False
        '
        'chkFilterNew
        '
        Me.chkFilterNew.AutoSize = True
        Me.chkFilterNew.BackColor = System.Drawing.SystemColors.Highlight
        Me.chkFilterNew.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkFilterNew.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkFilterNew.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.chkFilterNew.Location = New System.Drawing.Point(8, 28)
        Me.chkFilterNew.Name = "chkFilterNew"
        Me.chkFilterNew.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkFilterNew.Size = New System.Drawing.Size(212, 18)
        Me.chkFilterNew.TabIndex = 1
        Me.chkFilterNew.Text = "&Geladene Dateien ausblenden§01971§"
        Me.chkFilterNew.UseVisualStyleBackColor = False
        '
        'lblFilter
        '
        Me.lblFilter.AutoSize = True
        Me.lblFilter.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblFilter.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblFilter.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFilter.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblFilter.Location = New System.Drawing.Point(8, 8)
        Me.lblFilter.Name = "lblFilter"
        Me.lblFilter.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblFilter.Size = New System.Drawing.Size(116, 14)
        Me.lblFilter.TabIndex = 0
        Me.lblFilter.Text = "Liste filtern:§01973§"
        '
        'pnlSort
        '
        Me.pnlSort.Controls.Add(Me.cboSortWeb_1)
        Me.pnlSort.Controls.Add(Me.cboSortWeb_2)
        Me.pnlSort.Controls.Add(Me.lblSortWeb)
        Me.pnlSort.Location = New System.Drawing.Point(0, 0)
        Me.pnlSort.Name = "pnlSort"
        Me.pnlSort.Size = New System.Drawing.Size(184, 80)
        Me.pnlSort.TabIndex = 0
        '
        'cboSortWeb_1
        '
        Me.cboSortWeb_1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboSortWeb_1.BackColor = System.Drawing.SystemColors.Window
        Me.cboSortWeb_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboSortWeb_1.DropDownHeight = 240
        Me.cboSortWeb_1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSortWeb_1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboSortWeb_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboSortWeb_1.FormattingEnabled = True
        Me.cboSortWeb_1.IntegralHeight = False
        Me.cboSortWeb_1.Location = New System.Drawing.Point(8, 28)
        Me.cboSortWeb_1.Name = "cboSortWeb_1"
        Me.cboSortWeb_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboSortWeb_1.Size = New System.Drawing.Size(168, 22)
        Me.cboSortWeb_1.TabIndex = 1
        '
        'cboSortWeb_2
        '
        Me.cboSortWeb_2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboSortWeb_2.BackColor = System.Drawing.SystemColors.Window
        Me.cboSortWeb_2.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboSortWeb_2.DropDownHeight = 240
        Me.cboSortWeb_2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSortWeb_2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboSortWeb_2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboSortWeb_2.FormattingEnabled = True
        Me.cboSortWeb_2.IntegralHeight = False
        Me.cboSortWeb_2.Location = New System.Drawing.Point(8, 52)
        Me.cboSortWeb_2.Name = "cboSortWeb_2"
        Me.cboSortWeb_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboSortWeb_2.Size = New System.Drawing.Size(168, 22)
        Me.cboSortWeb_2.TabIndex = 2
        '
        'lblSortWeb
        '
        Me.lblSortWeb.AutoSize = True
        Me.lblSortWeb.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblSortWeb.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSortWeb.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSortWeb.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblSortWeb.Location = New System.Drawing.Point(8, 8)
        Me.lblSortWeb.Name = "lblSortWeb"
        Me.lblSortWeb.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSortWeb.Size = New System.Drawing.Size(164, 14)
        Me.lblSortWeb.TabIndex = 0
        Me.lblSortWeb.Text = "Liste s&ortieren nach:§01977§"
        '
        'pnlStats
        '
        Me.pnlStats.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlStats.BackColor = System.Drawing.SystemColors.Highlight
        Me.pnlStats.Controls.Add(Me.lblBytesCompr_1)
        Me.pnlStats.Controls.Add(Me.lblVocs_1)
        Me.pnlStats.Controls.Add(Me.lblFiles_1)
        Me.pnlStats.Controls.Add(Me.lblFolders_1)
        Me.pnlStats.Controls.Add(Me.lblSelection)
        Me.pnlStats.Controls.Add(Me.lblStat)
        Me.pnlStats.Controls.Add(Me.lblBytesCompr_0)
        Me.pnlStats.Controls.Add(Me.lblBytesComprCapt)
        Me.pnlStats.Controls.Add(Me.lblVocs_0)
        Me.pnlStats.Controls.Add(Me.lblFiles_0)
        Me.pnlStats.Controls.Add(Me.lblFolders_0)
        Me.pnlStats.Controls.Add(Me.lblTable)
        Me.pnlStats.Controls.Add(Me.lblVocsCapt)
        Me.pnlStats.Controls.Add(Me.lblFilesCapt)
        Me.pnlStats.Controls.Add(Me.lblFoldersCapt)
        Me.pnlStats.Cursor = System.Windows.Forms.Cursors.Default
        Me.pnlStats.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pnlStats.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.pnlStats.Location = New System.Drawing.Point(400, 8)
        Me.pnlStats.Name = "pnlStats"
        Me.pnlStats.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.pnlStats.Size = New System.Drawing.Size(232, 104)
        Me.pnlStats.TabIndex = 4
        Me.pnlStats.Visible = False
        '
        'lblBytesCompr_1
        '
        Me.lblBytesCompr_1.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblBytesCompr_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblBytesCompr_1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBytesCompr_1.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblBytesCompr_1.Location = New System.Drawing.Point(96, 80)
        Me.lblBytesCompr_1.Name = "lblBytesCompr_1"
        Me.lblBytesCompr_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblBytesCompr_1.Size = New System.Drawing.Size(57, 17)
        Me.lblBytesCompr_1.TabIndex = 13
        Me.lblBytesCompr_1.Text = "0"
        Me.lblBytesCompr_1.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblVocs_1
        '
        Me.lblVocs_1.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblVocs_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblVocs_1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblVocs_1.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblVocs_1.Location = New System.Drawing.Point(96, 64)
        Me.lblVocs_1.Name = "lblVocs_1"
        Me.lblVocs_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblVocs_1.Size = New System.Drawing.Size(57, 17)
        Me.lblVocs_1.TabIndex = 10
        Me.lblVocs_1.Text = "0"
        Me.lblVocs_1.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblFiles_1
        '
        Me.lblFiles_1.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblFiles_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblFiles_1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFiles_1.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblFiles_1.Location = New System.Drawing.Point(96, 48)
        Me.lblFiles_1.Name = "lblFiles_1"
        Me.lblFiles_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblFiles_1.Size = New System.Drawing.Size(57, 17)
        Me.lblFiles_1.TabIndex = 7
        Me.lblFiles_1.Text = "0"
        Me.lblFiles_1.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblFolders_1
        '
        Me.lblFolders_1.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblFolders_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblFolders_1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFolders_1.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblFolders_1.Location = New System.Drawing.Point(96, 32)
        Me.lblFolders_1.Name = "lblFolders_1"
        Me.lblFolders_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblFolders_1.Size = New System.Drawing.Size(57, 17)
        Me.lblFolders_1.TabIndex = 4
        Me.lblFolders_1.Text = "0"
        Me.lblFolders_1.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblSelection
        '
        Me.lblSelection.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblSelection.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSelection.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSelection.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblSelection.Location = New System.Drawing.Point(96, 8)
        Me.lblSelection.Name = "lblSelection"
        Me.lblSelection.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSelection.Size = New System.Drawing.Size(57, 17)
        Me.lblSelection.TabIndex = 1
        Me.lblSelection.Text = "Auswahl§01978§"
        Me.lblSelection.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblStat
        '
        Me.lblStat.AutoSize = True
        Me.lblStat.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblStat.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblStat.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStat.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblStat.Location = New System.Drawing.Point(8, 8)
        Me.lblStat.Name = "lblStat"
        Me.lblStat.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblStat.Size = New System.Drawing.Size(94, 14)
        Me.lblStat.TabIndex = 0
        Me.lblStat.Text = "Statistik§01979§"
        '
        'lblBytesCompr_0
        '
        Me.lblBytesCompr_0.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblBytesCompr_0.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblBytesCompr_0.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBytesCompr_0.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblBytesCompr_0.Location = New System.Drawing.Point(160, 80)
        Me.lblBytesCompr_0.Name = "lblBytesCompr_0"
        Me.lblBytesCompr_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblBytesCompr_0.Size = New System.Drawing.Size(57, 17)
        Me.lblBytesCompr_0.TabIndex = 14
        Me.lblBytesCompr_0.Text = "0"
        Me.lblBytesCompr_0.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblBytesComprCapt
        '
        Me.lblBytesComprCapt.AutoSize = True
        Me.lblBytesComprCapt.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblBytesComprCapt.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblBytesComprCapt.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBytesComprCapt.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblBytesComprCapt.Location = New System.Drawing.Point(8, 80)
        Me.lblBytesComprCapt.Name = "lblBytesComprCapt"
        Me.lblBytesComprCapt.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblBytesComprCapt.Size = New System.Drawing.Size(93, 14)
        Me.lblBytesComprCapt.TabIndex = 12
        Me.lblBytesComprCapt.Text = "Kilobytes§01980§"
        '
        'lblVocs_0
        '
        Me.lblVocs_0.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblVocs_0.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblVocs_0.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblVocs_0.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblVocs_0.Location = New System.Drawing.Point(160, 64)
        Me.lblVocs_0.Name = "lblVocs_0"
        Me.lblVocs_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblVocs_0.Size = New System.Drawing.Size(57, 17)
        Me.lblVocs_0.TabIndex = 11
        Me.lblVocs_0.Text = "0"
        Me.lblVocs_0.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblFiles_0
        '
        Me.lblFiles_0.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblFiles_0.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblFiles_0.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFiles_0.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblFiles_0.Location = New System.Drawing.Point(160, 48)
        Me.lblFiles_0.Name = "lblFiles_0"
        Me.lblFiles_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblFiles_0.Size = New System.Drawing.Size(57, 17)
        Me.lblFiles_0.TabIndex = 8
        Me.lblFiles_0.Text = "0"
        Me.lblFiles_0.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblFolders_0
        '
        Me.lblFolders_0.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblFolders_0.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblFolders_0.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFolders_0.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblFolders_0.Location = New System.Drawing.Point(160, 32)
        Me.lblFolders_0.Name = "lblFolders_0"
        Me.lblFolders_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblFolders_0.Size = New System.Drawing.Size(57, 17)
        Me.lblFolders_0.TabIndex = 5
        Me.lblFolders_0.Text = "0"
        Me.lblFolders_0.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblTable
        '
        Me.lblTable.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblTable.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblTable.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTable.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblTable.Location = New System.Drawing.Point(160, 8)
        Me.lblTable.Name = "lblTable"
        Me.lblTable.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblTable.Size = New System.Drawing.Size(57, 17)
        Me.lblTable.TabIndex = 2
        Me.lblTable.Text = "Tabelle§01981§"
        Me.lblTable.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblVocsCapt
        '
        Me.lblVocsCapt.AutoSize = True
        Me.lblVocsCapt.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblVocsCapt.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblVocsCapt.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblVocsCapt.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblVocsCapt.Location = New System.Drawing.Point(8, 64)
        Me.lblVocsCapt.Name = "lblVocsCapt"
        Me.lblVocsCapt.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblVocsCapt.Size = New System.Drawing.Size(102, 14)
        Me.lblVocsCapt.TabIndex = 9
        Me.lblVocsCapt.Text = "V+einträge§01982§"
        '
        'lblFilesCapt
        '
        Me.lblFilesCapt.AutoSize = True
        Me.lblFilesCapt.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblFilesCapt.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblFilesCapt.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFilesCapt.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblFilesCapt.Location = New System.Drawing.Point(8, 48)
        Me.lblFilesCapt.Name = "lblFilesCapt"
        Me.lblFilesCapt.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblFilesCapt.Size = New System.Drawing.Size(85, 14)
        Me.lblFilesCapt.TabIndex = 6
        Me.lblFilesCapt.Text = "Dateien§01983§"
        '
        'lblFoldersCapt
        '
        Me.lblFoldersCapt.AutoSize = True
        Me.lblFoldersCapt.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblFoldersCapt.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblFoldersCapt.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFoldersCapt.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblFoldersCapt.Location = New System.Drawing.Point(8, 32)
        Me.lblFoldersCapt.Name = "lblFoldersCapt"
        Me.lblFoldersCapt.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblFoldersCapt.Size = New System.Drawing.Size(96, 14)
        Me.lblFoldersCapt.TabIndex = 3
        Me.lblFoldersCapt.Text = "Sprachen§01984§"
        '
        'txtFileInfo
        '
        Me.txtFileInfo.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtFileInfo.BackColor = System.Drawing.SystemColors.Highlight
        Me.txtFileInfo.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtFileInfo.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.txtFileInfo.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.txtFileInfo.Location = New System.Drawing.Point(8, 56)
        Me.txtFileInfo.Multiline = True
        Me.txtFileInfo.Name = "txtFileInfo"
        Me.txtFileInfo.ReadOnly = True
        Me.txtFileInfo.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtFileInfo.Size = New System.Drawing.Size(216, 172)
        Me.txtFileInfo.TabIndex = 1
        Me.txtFileInfo.TabStop = False
        '
        'lblFolder
        '
        Me.lblFolder.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblFolder.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblFolder.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblFolder.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFolder.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblFolder.Location = New System.Drawing.Point(8, 11)
        Me.lblFolder.Name = "lblFolder"
        Me.lblFolder.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblFolder.Size = New System.Drawing.Size(136, 17)
        Me.lblFolder.TabIndex = 2
        '
        'lblWeb
        '
        Me.lblWeb.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblWeb.AutoSize = True
        Me.lblWeb.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblWeb.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblWeb.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblWeb.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblWeb.Location = New System.Drawing.Point(200, 16)
        Me.lblWeb.Name = "lblWeb"
        Me.lblWeb.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblWeb.Size = New System.Drawing.Size(235, 14)
        Me.lblWeb.TabIndex = 1
        Me.lblWeb.Text = "Im Internet verfügbare &V+dateien:§01985§"
        Me.lblWeb.Visible = False
        '
        'lblNoFiles
        '
        Me.lblNoFiles.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblNoFiles.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblNoFiles.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblNoFiles.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNoFiles.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblNoFiles.Location = New System.Drawing.Point(200, 40)
        Me.lblNoFiles.Name = "lblNoFiles"
        Me.lblNoFiles.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblNoFiles.Size = New System.Drawing.Size(192, 81)
        Me.lblNoFiles.TabIndex = 3
        Me.lblNoFiles.Text = "#"
        Me.lblNoFiles.Visible = False
        '
        'cmdOK
        '
        Me.cmdOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdOK.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdOK.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdOK.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdOK.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdOK.Location = New System.Drawing.Point(512, 508)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdOK.Size = New System.Drawing.Size(112, 25)
        Me.cmdOK.TabIndex = 8
        Me.cmdOK.Text = "S&chließen§01986§"
        Me.cmdOK.UseVisualStyleBackColor = False
        '
        'lvwWeb
        '
        Me.lvwWeb.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lvwWeb.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.lvwWeb.FullRowSelect = True
        Me.lvwWeb.GridLines = True
        Me.lvwWeb.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.lvwWeb.Location = New System.Drawing.Point(200, 40)
        Me.lvwWeb.Name = "lvwWeb"
        Me.lvwWeb.Size = New System.Drawing.Size(192, 492)
        Me.lvwWeb.TabIndex = 2
        Me.lvwWeb.UseCompatibleStateImageBehavior = False
        Me.lvwWeb.View = System.Windows.Forms.View.Details
        Me.lvwWeb.VirtualMode = True
        '
        'pnlWebFile
        '
        Me.pnlWebFile.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlWebFile.Controls.Add(Me.lblFileName)
        Me.pnlWebFile.Controls.Add(Me.cmdPreview)
        Me.pnlWebFile.Controls.Add(Me.txtFileInfo)
        Me.pnlWebFile.Controls.Add(Me.lblFolder)
        Me.pnlWebFile.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.pnlWebFile.Location = New System.Drawing.Point(400, 112)
        Me.pnlWebFile.Name = "pnlWebFile"
        Me.pnlWebFile.Size = New System.Drawing.Size(232, 228)
        Me.pnlWebFile.TabIndex = 5
        '
        'lblFileName
        '
        Me.lblFileName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblFileName.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblFileName.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblFileName.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFileName.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblFileName.Location = New System.Drawing.Point(8, 28)
        Me.lblFileName.Name = "lblFileName"
        Me.lblFileName.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblFileName.Size = New System.Drawing.Size(216, 17)
        Me.lblFileName.TabIndex = 0
        '
        'timDownloadManager
        '
        '
        'lblDownloadManagerStatus
        '
        Me.lblDownloadManagerStatus.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblDownloadManagerStatus.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblDownloadManagerStatus.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblDownloadManagerStatus.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDownloadManagerStatus.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblDownloadManagerStatus.Location = New System.Drawing.Point(448, 472)
        Me.lblDownloadManagerStatus.Name = "lblDownloadManagerStatus"
        Me.lblDownloadManagerStatus.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblDownloadManagerStatus.Size = New System.Drawing.Size(176, 32)
        Me.lblDownloadManagerStatus.TabIndex = 7
        Me.lblDownloadManagerStatus.Text = "#"
        '
        'frmImportWeb
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.BackColor = System.Drawing.SystemColors.Highlight
        Me.ClientSize = New System.Drawing.Size(634, 540)
        Me.Controls.Add(Me.cmdDownload)
        Me.Controls.Add(Me.cmdStop)
        Me.Controls.Add(Me.lblDownloadManagerStatus)
        Me.Controls.Add(Me.pnlWebFile)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.pnlGroupAndNews)
        Me.Controls.Add(Me.pnlStats)
        Me.Controls.Add(Me.lvwWeb)
        Me.Controls.Add(Me.lblNoFiles)
        Me.Controls.Add(Me.lblWeb)
        Me.Controls.Add(Me.pnlInfo)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.HelpButton = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmImportWeb"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.pnlInfo.ResumeLayout(False)
        Me.pnlInfo.PerformLayout()
        Me.pnlGroupAndNews.ResumeLayout(False)
        Me.pnlLocation.ResumeLayout(False)
        Me.pnlLocation.PerformLayout()
        Me.pnlSubmit.ResumeLayout(False)
        Me.pnlSubmit.PerformLayout()
        Me.pnlNews.ResumeLayout(False)
        Me.pnlNews.PerformLayout()
        Me.pnlGroup.ResumeLayout(False)
        Me.pnlGroup.PerformLayout()
        Me.pnlFilter.ResumeLayout(False)
        Me.pnlFilter.PerformLayout()
        Me.pnlSort.ResumeLayout(False)
        Me.pnlSort.PerformLayout()
        Me.pnlStats.ResumeLayout(False)
        Me.pnlStats.PerformLayout()
        Me.pnlWebFile.ResumeLayout(False)
        Me.pnlWebFile.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Public WithEvents cmdOK As System.Windows.Forms.Button
    Friend WithEvents txtFileInfo As System.Windows.Forms.TextBox
    Friend WithEvents lvwWeb As System.Windows.Forms.ListView
    Friend WithEvents pnlLocation As System.Windows.Forms.Panel
    Friend WithEvents pnlSubmit As System.Windows.Forms.Panel
    Friend WithEvents pnlNews As System.Windows.Forms.Panel
    Friend WithEvents pnlGroup As System.Windows.Forms.Panel
    Friend WithEvents pnlFilter As System.Windows.Forms.Panel
    Friend WithEvents pnlSort As System.Windows.Forms.Panel
    Friend WithEvents pnlWebFile As System.Windows.Forms.Panel
    Public WithEvents lstFolder As System.Windows.Forms.CheckedListBox
    Friend WithEvents timDownloadManager As System.Windows.Forms.Timer
    Public WithEvents lblDownloadManagerStatus As System.Windows.Forms.Label
    Public WithEvents lblFileName As System.Windows.Forms.Label
    Public WithEvents cmdPreview As System.Windows.Forms.Button
    Friend WithEvents cmdDownload As System.Windows.Forms.Button
    Public WithEvents lstWikiRefs As System.Windows.Forms.CheckedListBox
    Public WithEvents cmdAddWikiRef As System.Windows.Forms.Button
    Public WithEvents cmdDownloadLinklessPage As System.Windows.Forms.Button
End Class
