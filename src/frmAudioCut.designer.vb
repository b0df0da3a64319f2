<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAudioCut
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

    Public ToolTip1 As System.Windows.Forms.ToolTip
    Public WithEvents picPeak As System.Windows.Forms.PictureBox
    Public WithEvents vsbText_0 As System.Windows.Forms.VScrollBar
    Public WithEvents vsbText_1 As System.Windows.Forms.VScrollBar
    Public WithEvents picText_1 As System.Windows.Forms.PictureBox
    Public WithEvents picText_0 As System.Windows.Forms.PictureBox
    Public WithEvents picOscillation As System.Windows.Forms.PictureBox
    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
        Me.cmdLinkPrevious = New System.Windows.Forms.Button
        Me.cmdLinkPreviousAdd = New System.Windows.Forms.Button
        Me.picPeak = New System.Windows.Forms.PictureBox
        Me.picOscillation = New System.Windows.Forms.PictureBox
        Me.picWavBits = New System.Windows.Forms.PictureBox
        Me.vsbText_0 = New System.Windows.Forms.VScrollBar
        Me.vsbText_1 = New System.Windows.Forms.VScrollBar
        Me.picText_1 = New System.Windows.Forms.PictureBox
        Me.picText_0 = New System.Windows.Forms.PictureBox
        Me.dgvItem = New System.Windows.Forms.DataGridView
        Me.dgvWavBit = New System.Windows.Forms.DataGridView
        Me.mnsMain = New System.Windows.Forms.MenuStrip
        Me.mmuFile = New System.Windows.Forms.ToolStripMenuItem
        Me.mmuFileSave = New System.Windows.Forms.ToolStripMenuItem
        Me.mmuSepFileCancel = New System.Windows.Forms.ToolStripSeparator
        Me.mmuFileCancel = New System.Windows.Forms.ToolStripMenuItem
        Me.mmuView = New System.Windows.Forms.ToolStripMenuItem
        Me.mmuViewWavBitsInfo = New System.Windows.Forms.ToolStripMenuItem
        Me.mmuViewShortcuts = New System.Windows.Forms.ToolStripMenuItem
        Me.mmuSepWavBitsInfo = New System.Windows.Forms.ToolStripSeparator
        Me.mmuViewPeak = New System.Windows.Forms.ToolStripMenuItem
        Me.mmuViewOscillation = New System.Windows.Forms.ToolStripMenuItem
        Me.mmuViewWavBitsOverview = New System.Windows.Forms.ToolStripMenuItem
        Me.mmuSettings = New System.Windows.Forms.ToolStripMenuItem
        Me.mmuSettingsNoiseGate = New System.Windows.Forms.ToolStripMenuItem
        Me.mmuInfo = New System.Windows.Forms.ToolStripMenuItem
        Me.mmuInfoWavCut = New System.Windows.Forms.ToolStripMenuItem
        Me.pnlKeysWavBit = New System.Windows.Forms.Panel
        Me.lblPlayBit = New System.Windows.Forms.Label
        Me.cmdPlayBitNext = New System.Windows.Forms.Button
        Me.cmdPlayBitCur = New System.Windows.Forms.Button
        Me.cmdPlayBitPrevious = New System.Windows.Forms.Button
        Me.pnlKeysItem = New System.Windows.Forms.Panel
        Me.lblLinkText = New System.Windows.Forms.Label
        Me.cmdLinkCurDelete = New System.Windows.Forms.Button
        Me.cmdLinkCur = New System.Windows.Forms.Button
        Me.spcDgv = New System.Windows.Forms.SplitContainer
        Me.spcAll = New System.Windows.Forms.SplitContainer
        Me.spcText = New System.Windows.Forms.SplitContainer
        CType(Me.picPeak, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picOscillation, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picWavBits, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picText_1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picText_0, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvItem, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvWavBit, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.mnsMain.SuspendLayout()
        Me.pnlKeysWavBit.SuspendLayout()
        Me.pnlKeysItem.SuspendLayout()
        Me.spcDgv.Panel1.SuspendLayout()
        Me.spcDgv.Panel2.SuspendLayout()
        Me.spcDgv.SuspendLayout()
        Me.spcAll.Panel1.SuspendLayout()
        Me.spcAll.Panel2.SuspendLayout()
        Me.spcAll.SuspendLayout()
        Me.spcText.Panel1.SuspendLayout()
        Me.spcText.Panel2.SuspendLayout()
        Me.spcText.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmdLinkPrevious
        '
        Me.cmdLinkPrevious.BackColor = System.Drawing.SystemColors.Control
        Me.cmdLinkPrevious.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdLinkPrevious.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdLinkPrevious.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdLinkPrevious.Location = New System.Drawing.Point(0, 24)
        Me.cmdLinkPrevious.Name = "cmdLinkPrevious"
        Me.cmdLinkPrevious.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdLinkPrevious.Size = New System.Drawing.Size(176, 23)
        Me.cmdLinkPrevious.TabIndex = 1
        Me.cmdLinkPrevious.Text = "- = mit vorigem Texteintrag§04107§"
        Me.ToolTip1.SetToolTip(Me.cmdLinkPrevious, "Ersetzt die Verknüpfung des vorigen Texteintrags durch die aktuelle(n) Vertonung(" & _
                "en)§04108§")
        Me.cmdLinkPrevious.UseVisualStyleBackColor = False
        '
        'cmdLinkPreviousAdd
        '
        Me.cmdLinkPreviousAdd.BackColor = System.Drawing.SystemColors.Control
        Me.cmdLinkPreviousAdd.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdLinkPreviousAdd.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdLinkPreviousAdd.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdLinkPreviousAdd.Location = New System.Drawing.Point(176, 24)
        Me.cmdLinkPreviousAdd.Name = "cmdLinkPreviousAdd"
        Me.cmdLinkPreviousAdd.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdLinkPreviousAdd.Size = New System.Drawing.Size(136, 23)
        Me.cmdLinkPreviousAdd.TabIndex = 2
        Me.cmdLinkPreviousAdd.Text = "+ = als Erweiterung§04109§"
        Me.ToolTip1.SetToolTip(Me.cmdLinkPreviousAdd, "Erweitert die Verknüpfung des vorigen Texteintrags um die aktuelle(n) Vertonung(en" & _
                ")§04110§")
        Me.cmdLinkPreviousAdd.UseVisualStyleBackColor = False
        '
        'picPeak
        '
        Me.picPeak.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.picPeak.BackColor = System.Drawing.SystemColors.Window
        Me.picPeak.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.picPeak.Cursor = System.Windows.Forms.Cursors.Default
        Me.picPeak.ForeColor = System.Drawing.SystemColors.WindowText
        Me.picPeak.Location = New System.Drawing.Point(8, 277)
        Me.picPeak.Name = "picPeak"
        Me.picPeak.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.picPeak.Size = New System.Drawing.Size(63, 105)
        Me.picPeak.TabIndex = 87
        Me.picPeak.TabStop = False
        Me.ToolTip1.SetToolTip(Me.picPeak, "Amplituden-Verteilung in der/den markierten Vertonung(en)§04111§")
        Me.picPeak.Visible = False
        '
        'picOscillation
        '
        Me.picOscillation.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.picOscillation.BackColor = System.Drawing.SystemColors.Window
        Me.picOscillation.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.picOscillation.Cursor = System.Windows.Forms.Cursors.Default
        Me.picOscillation.ForeColor = System.Drawing.SystemColors.WindowText
        Me.picOscillation.Location = New System.Drawing.Point(72, 277)
        Me.picOscillation.Name = "picOscillation"
        Me.picOscillation.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.picOscillation.Size = New System.Drawing.Size(568, 105)
        Me.picOscillation.TabIndex = 80
        Me.picOscillation.TabStop = False
        Me.ToolTip1.SetToolTip(Me.picOscillation, "Schwingungskurve der markierten Vertonung(en)§04112§")
        Me.picOscillation.Visible = False
        '
        'picWavBits
        '
        Me.picWavBits.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.picWavBits.BackColor = System.Drawing.SystemColors.Window
        Me.picWavBits.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.picWavBits.Cursor = System.Windows.Forms.Cursors.Default
        Me.picWavBits.ForeColor = System.Drawing.SystemColors.WindowText
        Me.picWavBits.Location = New System.Drawing.Point(8, 389)
        Me.picWavBits.Name = "picWavBits"
        Me.picWavBits.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.picWavBits.Size = New System.Drawing.Size(632, 17)
        Me.picWavBits.TabIndex = 91
        Me.picWavBits.TabStop = False
        Me.ToolTip1.SetToolTip(Me.picWavBits, "Grafische Übersicht über die per Noise Gate geschnittene Sprachaufnahme§04113§")
        Me.picWavBits.Visible = False
        '
        'vsbText_0
        '
        Me.vsbText_0.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.vsbText_0.Cursor = System.Windows.Forms.Cursors.Default
        Me.vsbText_0.LargeChange = 1
        Me.vsbText_0.Location = New System.Drawing.Point(300, 1)
        Me.vsbText_0.Maximum = 32767
        Me.vsbText_0.Name = "vsbText_0"
        Me.vsbText_0.Size = New System.Drawing.Size(13, 67)
        Me.vsbText_0.TabIndex = 0
        Me.vsbText_0.Visible = False
        '
        'vsbText_1
        '
        Me.vsbText_1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.vsbText_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.vsbText_1.LargeChange = 1
        Me.vsbText_1.Location = New System.Drawing.Point(298, 2)
        Me.vsbText_1.Maximum = 32767
        Me.vsbText_1.Name = "vsbText_1"
        Me.vsbText_1.Size = New System.Drawing.Size(13, 66)
        Me.vsbText_1.TabIndex = 1
        Me.vsbText_1.Visible = False
        '
        'picText_1
        '
        Me.picText_1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.picText_1.BackColor = System.Drawing.SystemColors.Window
        Me.picText_1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.picText_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.picText_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.picText_1.Location = New System.Drawing.Point(1, 1)
        Me.picText_1.Name = "picText_1"
        Me.picText_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.picText_1.Size = New System.Drawing.Size(311, 68)
        Me.picText_1.TabIndex = 77
        Me.picText_1.TabStop = False
        Me.picText_1.Visible = False
        '
        'picText_0
        '
        Me.picText_0.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.picText_0.BackColor = System.Drawing.SystemColors.Window
        Me.picText_0.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.picText_0.Cursor = System.Windows.Forms.Cursors.Default
        Me.picText_0.ForeColor = System.Drawing.SystemColors.WindowText
        Me.picText_0.Location = New System.Drawing.Point(1, 1)
        Me.picText_0.Name = "picText_0"
        Me.picText_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.picText_0.Size = New System.Drawing.Size(313, 68)
        Me.picText_0.TabIndex = 76
        Me.picText_0.TabStop = False
        Me.picText_0.Visible = False
        '
        'dgvItem
        '
        Me.dgvItem.AllowUserToAddRows = False
        Me.dgvItem.AllowUserToDeleteRows = False
        Me.dgvItem.AllowUserToResizeColumns = False
        Me.dgvItem.AllowUserToResizeRows = False
        Me.dgvItem.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgvItem.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.dgvItem.Location = New System.Drawing.Point(1, 1)
        Me.dgvItem.MultiSelect = False
        Me.dgvItem.Name = "dgvItem"
        Me.dgvItem.ReadOnly = True
        Me.dgvItem.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.dgvItem.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvItem.Size = New System.Drawing.Size(310, 163)
        Me.dgvItem.TabIndex = 3
        Me.dgvItem.Text = "DataGridView2"
        Me.dgvItem.Visible = False
        '
        'dgvWavBit
        '
        Me.dgvWavBit.AllowUserToAddRows = False
        Me.dgvWavBit.AllowUserToDeleteRows = False
        Me.dgvWavBit.AllowUserToResizeColumns = False
        Me.dgvWavBit.AllowUserToResizeRows = False
        Me.dgvWavBit.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgvWavBit.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.dgvWavBit.Location = New System.Drawing.Point(1, 1)
        Me.dgvWavBit.Name = "dgvWavBit"
        Me.dgvWavBit.ReadOnly = True
        Me.dgvWavBit.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.dgvWavBit.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvWavBit.Size = New System.Drawing.Size(310, 163)
        Me.dgvWavBit.TabIndex = 2
        Me.dgvWavBit.Text = "DataGridView1"
        Me.dgvWavBit.Visible = False
        '
        'mnsMain
        '
        Me.mnsMain.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mmuFile, Me.mmuView, Me.mmuSettings, Me.mmuInfo})
        Me.mnsMain.Location = New System.Drawing.Point(0, 0)
        Me.mnsMain.Name = "mnsMain"
        Me.mnsMain.Size = New System.Drawing.Size(664, 24)
        Me.mnsMain.TabIndex = 14
        Me.mnsMain.Text = "MenuStrip1"
        '
        'mmuFile
        '
        Me.mmuFile.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mmuFileSave, Me.mmuSepFileCancel, Me.mmuFileCancel})
        Me.mmuFile.Name = "mmuFile"
        Me.mmuFile.Size = New System.Drawing.Size(86, 20)
        Me.mmuFile.Text = "&Datei§04141§"
        '
        'mmuFileSave
        '
        Me.mmuFileSave.Enabled = False
        Me.mmuFileSave.Name = "mmuFileSave"
        Me.mmuFileSave.Size = New System.Drawing.Size(308, 22)
        Me.mmuFileSave.Text = "Zugeordnete Vertonungen &speichern§04144§"
        '
        'mmuSepFileCancel
        '
        Me.mmuSepFileCancel.Name = "mmuSepFileCancel"
        Me.mmuSepFileCancel.Size = New System.Drawing.Size(305, 6)
        '
        'mmuFileCancel
        '
        Me.mmuFileCancel.Name = "mmuFileCancel"
        Me.mmuFileCancel.Size = New System.Drawing.Size(308, 22)
        Me.mmuFileCancel.Text = "&Beenden§04147§"
        '
        'mmuView
        '
        Me.mmuView.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mmuViewWavBitsInfo, Me.mmuViewShortcuts, Me.mmuSepWavBitsInfo, Me.mmuViewPeak, Me.mmuViewOscillation, Me.mmuViewWavBitsOverview})
        Me.mmuView.Name = "mmuView"
        Me.mmuView.Size = New System.Drawing.Size(99, 20)
        Me.mmuView.Text = "&Ansicht§04148§"
        '
        'mmuViewWavBitsInfo
        '
        Me.mmuViewWavBitsInfo.CheckOnClick = True
        Me.mmuViewWavBitsInfo.Enabled = False
        Me.mmuViewWavBitsInfo.Name = "mmuViewWavBitsInfo"
        Me.mmuViewWavBitsInfo.Size = New System.Drawing.Size(305, 22)
        Me.mmuViewWavBitsInfo.Text = "Genaue Angaben zum &Schneiden§04150§"
        '
        'mmuViewShortcuts
        '
        Me.mmuViewShortcuts.Checked = True
        Me.mmuViewShortcuts.CheckOnClick = True
        Me.mmuViewShortcuts.CheckState = System.Windows.Forms.CheckState.Checked
        Me.mmuViewShortcuts.Enabled = False
        Me.mmuViewShortcuts.Name = "mmuViewShortcuts"
        Me.mmuViewShortcuts.Size = New System.Drawing.Size(305, 22)
        Me.mmuViewShortcuts.Text = "&Tastaturbelegung und Schaltflächen§04151§"
        '
        'mmuSepWavBitsInfo
        '
        Me.mmuSepWavBitsInfo.Name = "mmuSepWavBitsInfo"
        Me.mmuSepWavBitsInfo.Size = New System.Drawing.Size(302, 6)
        '
        'mmuViewPeak
        '
        Me.mmuViewPeak.CheckOnClick = True
        Me.mmuViewPeak.Enabled = False
        Me.mmuViewPeak.Name = "mmuViewPeak"
        Me.mmuViewPeak.Size = New System.Drawing.Size(305, 22)
        Me.mmuViewPeak.Text = "&Amplituden-Verteilung§04152§"
        '
        'mmuViewOscillation
        '
        Me.mmuViewOscillation.Checked = True
        Me.mmuViewOscillation.CheckOnClick = True
        Me.mmuViewOscillation.CheckState = System.Windows.Forms.CheckState.Checked
        Me.mmuViewOscillation.Enabled = False
        Me.mmuViewOscillation.Name = "mmuViewOscillation"
        Me.mmuViewOscillation.Size = New System.Drawing.Size(305, 22)
        Me.mmuViewOscillation.Text = "Schwingungs&kurve§04153§"
        '
        'mmuViewWavBitsOverview
        '
        Me.mmuViewWavBitsOverview.Checked = True
        Me.mmuViewWavBitsOverview.CheckOnClick = True
        Me.mmuViewWavBitsOverview.CheckState = System.Windows.Forms.CheckState.Checked
        Me.mmuViewWavBitsOverview.Enabled = False
        Me.mmuViewWavBitsOverview.Name = "mmuViewWavBitsOverview"
        Me.mmuViewWavBitsOverview.Size = New System.Drawing.Size(305, 22)
        Me.mmuViewWavBitsOverview.Text = "&Grafische Übersicht§04154§"
        '
        'mmuSettings
        '
        Me.mmuSettings.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mmuSettingsNoiseGate})
        Me.mmuSettings.Name = "mmuSettings"
        Me.mmuSettings.Size = New System.Drawing.Size(130, 20)
        Me.mmuSettings.Text = "&Einstellungen§04156§"
        '
        'mmuSettingsNoiseGate
        '
        Me.mmuSettingsNoiseGate.Name = "mmuSettingsNoiseGate"
        Me.mmuSettingsNoiseGate.Size = New System.Drawing.Size(171, 22)
        Me.mmuSettingsNoiseGate.Text = "Noise &Gate§04157§"
        '
        'mmuInfo
        '
        Me.mmuInfo.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mmuInfoWavCut})
        Me.mmuInfo.Name = "mmuInfo"
        Me.mmuInfo.Size = New System.Drawing.Size(64, 20)
        Me.mmuInfo.Text = "&?§04161§"
        '
        'mmuInfoWavCut
        '
        Me.mmuInfoWavCut.Name = "mmuInfoWavCut"
        Me.mmuInfoWavCut.Size = New System.Drawing.Size(234, 22)
        Me.mmuInfoWavCut.Text = "&Info zu dieser Funktion§04162§"
        '
        'pnlKeysWavBit
        '
        Me.pnlKeysWavBit.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.pnlKeysWavBit.Controls.Add(Me.lblPlayBit)
        Me.pnlKeysWavBit.Controls.Add(Me.cmdPlayBitNext)
        Me.pnlKeysWavBit.Controls.Add(Me.cmdPlayBitCur)
        Me.pnlKeysWavBit.Controls.Add(Me.cmdPlayBitPrevious)
        Me.pnlKeysWavBit.Location = New System.Drawing.Point(8, 173)
        Me.pnlKeysWavBit.Name = "pnlKeysWavBit"
        Me.pnlKeysWavBit.Size = New System.Drawing.Size(312, 96)
        Me.pnlKeysWavBit.TabIndex = 4
        Me.pnlKeysWavBit.Visible = False
        '
        'lblPlayBit
        '
        Me.lblPlayBit.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblPlayBit.AutoSize = True
        Me.lblPlayBit.BackColor = System.Drawing.SystemColors.Control
        Me.lblPlayBit.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPlayBit.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPlayBit.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblPlayBit.Location = New System.Drawing.Point(0, 4)
        Me.lblPlayBit.Name = "lblPlayBit"
        Me.lblPlayBit.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPlayBit.Size = New System.Drawing.Size(315, 14)
        Me.lblPlayBit.TabIndex = 0
        Me.lblPlayBit.Text = "Tastaturkürzel zum Abspielen der Vertonungen:§04163§"
        '
        'cmdPlayBitNext
        '
        Me.cmdPlayBitNext.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdPlayBitNext.BackColor = System.Drawing.SystemColors.Control
        Me.cmdPlayBitNext.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdPlayBitNext.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdPlayBitNext.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdPlayBitNext.Location = New System.Drawing.Point(0, 72)
        Me.cmdPlayBitNext.Name = "cmdPlayBitNext"
        Me.cmdPlayBitNext.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdPlayBitNext.Size = New System.Drawing.Size(312, 23)
        Me.cmdPlayBitNext.TabIndex = 3
        Me.cmdPlayBitNext.Text = "d / Leertaste = nächste Vertonung§04164§"
        Me.cmdPlayBitNext.UseVisualStyleBackColor = False
        '
        'cmdPlayBitCur
        '
        Me.cmdPlayBitCur.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdPlayBitCur.BackColor = System.Drawing.SystemColors.Control
        Me.cmdPlayBitCur.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdPlayBitCur.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdPlayBitCur.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdPlayBitCur.Location = New System.Drawing.Point(0, 48)
        Me.cmdPlayBitCur.Name = "cmdPlayBitCur"
        Me.cmdPlayBitCur.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdPlayBitCur.Size = New System.Drawing.Size(312, 23)
        Me.cmdPlayBitCur.TabIndex = 2
        Me.cmdPlayBitCur.Text = "s = aktuelle Vertonung§04165§"
        Me.cmdPlayBitCur.UseVisualStyleBackColor = False
        '
        'cmdPlayBitPrevious
        '
        Me.cmdPlayBitPrevious.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdPlayBitPrevious.BackColor = System.Drawing.SystemColors.Control
        Me.cmdPlayBitPrevious.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdPlayBitPrevious.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdPlayBitPrevious.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdPlayBitPrevious.Location = New System.Drawing.Point(0, 24)
        Me.cmdPlayBitPrevious.Name = "cmdPlayBitPrevious"
        Me.cmdPlayBitPrevious.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdPlayBitPrevious.Size = New System.Drawing.Size(312, 23)
        Me.cmdPlayBitPrevious.TabIndex = 1
        Me.cmdPlayBitPrevious.Text = "a = vorige Vertonung§04166§"
        Me.cmdPlayBitPrevious.UseVisualStyleBackColor = False
        '
        'pnlKeysItem
        '
        Me.pnlKeysItem.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlKeysItem.Controls.Add(Me.lblLinkText)
        Me.pnlKeysItem.Controls.Add(Me.cmdLinkCurDelete)
        Me.pnlKeysItem.Controls.Add(Me.cmdLinkCur)
        Me.pnlKeysItem.Controls.Add(Me.cmdLinkPreviousAdd)
        Me.pnlKeysItem.Controls.Add(Me.cmdLinkPrevious)
        Me.pnlKeysItem.Location = New System.Drawing.Point(328, 173)
        Me.pnlKeysItem.Name = "pnlKeysItem"
        Me.pnlKeysItem.Size = New System.Drawing.Size(312, 96)
        Me.pnlKeysItem.TabIndex = 5
        Me.pnlKeysItem.Visible = False
        '
        'lblLinkText
        '
        Me.lblLinkText.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblLinkText.AutoSize = True
        Me.lblLinkText.BackColor = System.Drawing.SystemColors.Control
        Me.lblLinkText.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblLinkText.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLinkText.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblLinkText.Location = New System.Drawing.Point(0, 4)
        Me.lblLinkText.Name = "lblLinkText"
        Me.lblLinkText.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblLinkText.Size = New System.Drawing.Size(256, 14)
        Me.lblLinkText.TabIndex = 0
        Me.lblLinkText.Text = "Markierte Vertonung(en) verknüpfen:§04167§"
        '
        'cmdLinkCurDelete
        '
        Me.cmdLinkCurDelete.BackColor = System.Drawing.SystemColors.Control
        Me.cmdLinkCurDelete.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdLinkCurDelete.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdLinkCurDelete.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdLinkCurDelete.Location = New System.Drawing.Point(0, 72)
        Me.cmdLinkCurDelete.Name = "cmdLinkCurDelete"
        Me.cmdLinkCurDelete.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdLinkCurDelete.Size = New System.Drawing.Size(312, 23)
        Me.cmdLinkCurDelete.TabIndex = 4
        Me.cmdLinkCurDelete.Text = "DEL = Aktuelle Verknüpfung löschen§04168§"
        Me.cmdLinkCurDelete.UseVisualStyleBackColor = False
        '
        'cmdLinkCur
        '
        Me.cmdLinkCur.BackColor = System.Drawing.SystemColors.Control
        Me.cmdLinkCur.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdLinkCur.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdLinkCur.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdLinkCur.Location = New System.Drawing.Point(0, 48)
        Me.cmdLinkCur.Name = "cmdLinkCur"
        Me.cmdLinkCur.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdLinkCur.Size = New System.Drawing.Size(312, 23)
        Me.cmdLinkCur.TabIndex = 3
        Me.cmdLinkCur.Text = "Enter = mit aktuellem Texteintrag§04169§"
        Me.cmdLinkCur.UseVisualStyleBackColor = False
        '
        'spcDgv
        '
        Me.spcDgv.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.spcDgv.Location = New System.Drawing.Point(8, 0)
        Me.spcDgv.Name = "spcDgv"
        '
        'spcDgv.Panel1
        '
        Me.spcDgv.Panel1.Controls.Add(Me.dgvWavBit)
        '
        'spcDgv.Panel2
        '
        Me.spcDgv.Panel2.Controls.Add(Me.dgvItem)
        Me.spcDgv.Size = New System.Drawing.Size(632, 165)
        Me.spcDgv.SplitterDistance = 312
        Me.spcDgv.SplitterWidth = 8
        Me.spcDgv.TabIndex = 92
        '
        'spcAll
        '
        Me.spcAll.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.spcAll.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.spcAll.Location = New System.Drawing.Point(8, 24)
        Me.spcAll.Name = "spcAll"
        Me.spcAll.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'spcAll.Panel1
        '
        Me.spcAll.Panel1.Controls.Add(Me.spcText)
        Me.spcAll.Panel1.Font = New System.Drawing.Font("Arial", 8.25!)
        '
        'spcAll.Panel2
        '
        Me.spcAll.Panel2.Controls.Add(Me.picPeak)
        Me.spcAll.Panel2.Controls.Add(Me.spcDgv)
        Me.spcAll.Panel2.Controls.Add(Me.pnlKeysWavBit)
        Me.spcAll.Panel2.Controls.Add(Me.picOscillation)
        Me.spcAll.Panel2.Controls.Add(Me.pnlKeysItem)
        Me.spcAll.Panel2.Controls.Add(Me.picWavBits)
        Me.spcAll.Panel2.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.spcAll.Size = New System.Drawing.Size(648, 500)
        Me.spcAll.SplitterDistance = 79
        Me.spcAll.SplitterWidth = 8
        Me.spcAll.TabIndex = 93
        '
        'spcText
        '
        Me.spcText.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.spcText.Location = New System.Drawing.Point(8, 8)
        Me.spcText.Name = "spcText"
        '
        'spcText.Panel1
        '
        Me.spcText.Panel1.Controls.Add(Me.vsbText_0)
        Me.spcText.Panel1.Controls.Add(Me.picText_0)
        '
        'spcText.Panel2
        '
        Me.spcText.Panel2.Controls.Add(Me.vsbText_1)
        Me.spcText.Panel2.Controls.Add(Me.picText_1)
        Me.spcText.Size = New System.Drawing.Size(632, 70)
        Me.spcText.SplitterDistance = 315
        Me.spcText.TabIndex = 78
        '
        'frmAudioCut
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(664, 530)
        Me.Controls.Add(Me.spcAll)
        Me.Controls.Add(Me.mnsMain)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(3, 22)
        Me.MainMenuStrip = Me.mnsMain
        Me.Name = "frmAudioCut"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowIcon = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        CType(Me.picPeak, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picOscillation, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picWavBits, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picText_1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picText_0, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvItem, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvWavBit, System.ComponentModel.ISupportInitialize).EndInit()
        Me.mnsMain.ResumeLayout(False)
        Me.mnsMain.PerformLayout()
        Me.pnlKeysWavBit.ResumeLayout(False)
        Me.pnlKeysWavBit.PerformLayout()
        Me.pnlKeysItem.ResumeLayout(False)
        Me.pnlKeysItem.PerformLayout()
        Me.spcDgv.Panel1.ResumeLayout(False)
        Me.spcDgv.Panel2.ResumeLayout(False)
        Me.spcDgv.ResumeLayout(False)
        Me.spcAll.Panel1.ResumeLayout(False)
        Me.spcAll.Panel2.ResumeLayout(False)
        Me.spcAll.ResumeLayout(False)
        Me.spcText.Panel1.ResumeLayout(False)
        Me.spcText.Panel2.ResumeLayout(False)
        Me.spcText.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents dgvItem As System.Windows.Forms.DataGridView
    Friend WithEvents dgvWavBit As System.Windows.Forms.DataGridView
    Public WithEvents picWavBits As System.Windows.Forms.PictureBox
    Friend WithEvents mnsMain As System.Windows.Forms.MenuStrip
    Friend WithEvents mmuView As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mmuViewWavBitsInfo As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mmuViewShortcuts As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mmuViewWavBitsOverview As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mmuViewOscillation As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mmuViewPeak As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mmuSettings As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mmuSettingsNoiseGate As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mmuInfo As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mmuInfoWavCut As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents pnlKeysWavBit As System.Windows.Forms.Panel
    Public WithEvents cmdPlayBitPrevious As System.Windows.Forms.Button
    Friend WithEvents pnlKeysItem As System.Windows.Forms.Panel
    Public WithEvents cmdLinkPrevious As System.Windows.Forms.Button
    Public WithEvents lblPlayBit As System.Windows.Forms.Label
    Public WithEvents cmdPlayBitNext As System.Windows.Forms.Button
    Public WithEvents cmdPlayBitCur As System.Windows.Forms.Button
    Public WithEvents lblLinkText As System.Windows.Forms.Label
    Public WithEvents cmdLinkCurDelete As System.Windows.Forms.Button
    Public WithEvents cmdLinkCur As System.Windows.Forms.Button
    Public WithEvents cmdLinkPreviousAdd As System.Windows.Forms.Button
    Friend WithEvents mmuFile As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mmuFileCancel As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mmuFileSave As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mmuSepFileCancel As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mmuSepWavBitsInfo As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents spcDgv As System.Windows.Forms.SplitContainer
    Friend WithEvents spcAll As System.Windows.Forms.SplitContainer
    Friend WithEvents spcText As System.Windows.Forms.SplitContainer
End Class
