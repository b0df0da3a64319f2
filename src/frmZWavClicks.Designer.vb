<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class frmZWavClicks
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.picWav = New System.Windows.Forms.PictureBox()
        Me.lblInfo1 = New System.Windows.Forms.Label()
        Me.lblInfo2 = New System.Windows.Forms.Label()
        Me.picWavCorrected = New System.Windows.Forms.PictureBox()
        Me.picWavOverview = New System.Windows.Forms.PictureBox()
        Me.lblCurClicksInfo = New System.Windows.Forms.Label()
        Me.mnsMain = New System.Windows.Forms.MenuStrip()
        Me.mmuFile = New System.Windows.Forms.ToolStripMenuItem()
        Me.mmuFileOK = New System.Windows.Forms.ToolStripMenuItem()
        Me.mmuFileCancel = New System.Windows.Forms.ToolStripMenuItem()
        Me.mmuSettings = New System.Windows.Forms.ToolStripMenuItem()
        Me.mmuSettingsFadeInAndOut = New System.Windows.Forms.ToolStripMenuItem()
        Me.lblCurClicksInfoProbability = New System.Windows.Forms.Label()
        Me.tmrPlay = New System.Windows.Forms.Timer(Me.components)
        Me.mmuInfo = New System.Windows.Forms.ToolStripMenuItem()
        Me.mmuInfoKeyShortcuts = New System.Windows.Forms.ToolStripMenuItem()
        Me.picWavMaxZoom = New System.Windows.Forms.PictureBox()
        Me.lvwCurClicksInfoDetailed = New System.Windows.Forms.ListView()
        CType(Me.picWav, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picWavCorrected, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picWavOverview, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.mnsMain.SuspendLayout()
        CType(Me.picWavMaxZoom, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'picWav
        '
        Me.picWav.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.picWav.BackColor = System.Drawing.SystemColors.Window
        Me.picWav.Location = New System.Drawing.Point(12, 212)
        Me.picWav.Name = "picWav"
        Me.picWav.Size = New System.Drawing.Size(760, 128)
        Me.picWav.TabIndex = 0
        Me.picWav.TabStop = False
        '
        'lblInfo1
        '
        Me.lblInfo1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblInfo1.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.lblInfo1.Location = New System.Drawing.Point(12, 600)
        Me.lblInfo1.Name = "lblInfo1"
        Me.lblInfo1.Size = New System.Drawing.Size(760, 18)
        Me.lblInfo1.TabIndex = 4
        Me.lblInfo1.Text = "#"
        '
        'lblInfo2
        '
        Me.lblInfo2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblInfo2.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.lblInfo2.Location = New System.Drawing.Point(12, 618)
        Me.lblInfo2.Name = "lblInfo2"
        Me.lblInfo2.Size = New System.Drawing.Size(760, 18)
        Me.lblInfo2.TabIndex = 5
        Me.lblInfo2.Text = "#"
        '
        'picWavCorrected
        '
        Me.picWavCorrected.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.picWavCorrected.BackColor = System.Drawing.SystemColors.Window
        Me.picWavCorrected.Location = New System.Drawing.Point(12, 346)
        Me.picWavCorrected.Name = "picWavCorrected"
        Me.picWavCorrected.Size = New System.Drawing.Size(760, 128)
        Me.picWavCorrected.TabIndex = 6
        Me.picWavCorrected.TabStop = False
        '
        'picWavOverview
        '
        Me.picWavOverview.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.picWavOverview.BackColor = System.Drawing.SystemColors.Window
        Me.picWavOverview.Location = New System.Drawing.Point(12, 53)
        Me.picWavOverview.Name = "picWavOverview"
        Me.picWavOverview.Size = New System.Drawing.Size(760, 19)
        Me.picWavOverview.TabIndex = 7
        Me.picWavOverview.TabStop = False
        '
        'lblCurClicksInfo
        '
        Me.lblCurClicksInfo.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblCurClicksInfo.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.lblCurClicksInfo.Location = New System.Drawing.Point(12, 32)
        Me.lblCurClicksInfo.Name = "lblCurClicksInfo"
        Me.lblCurClicksInfo.Size = New System.Drawing.Size(760, 18)
        Me.lblCurClicksInfo.TabIndex = 9
        Me.lblCurClicksInfo.Text = "#"
        '
        'mnsMain
        '
        Me.mnsMain.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mmuFile, Me.mmuSettings, Me.mmuInfo})
        Me.mnsMain.Location = New System.Drawing.Point(0, 0)
        Me.mnsMain.Name = "mnsMain"
        Me.mnsMain.Size = New System.Drawing.Size(794, 24)
        Me.mnsMain.TabIndex = 10
        Me.mnsMain.Text = "MenuStrip1"
        '
        'mmuFile
        '
        Me.mmuFile.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mmuFileOK, Me.mmuFileCancel})
        Me.mmuFile.Name = "mmuFile"
        Me.mmuFile.Size = New System.Drawing.Size(56, 20)
        Me.mmuFile.Text = "&Datei§09943§"
        '
        'mmuFileOK
        '
        Me.mmuFileOK.Name = "mmuFileOK"
        Me.mmuFileOK.Size = New System.Drawing.Size(142, 22)
        Me.mmuFileOK.Text = "&OK§09944§"
        '
        'mmuFileCancel
        '
        Me.mmuFileCancel.Name = "mmuFileCancel"
        Me.mmuFileCancel.Size = New System.Drawing.Size(142, 22)
        Me.mmuFileCancel.Text = "&Abbrechen§09945§"
        '
        'mmuSettings
        '
        Me.mmuSettings.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mmuSettingsFadeInAndOut})
        Me.mmuSettings.Name = "mmuSettings"
        Me.mmuSettings.Size = New System.Drawing.Size(100, 20)
        Me.mmuSettings.Text = "&Einstellungen§09946§"
        '
        'mmuSettingsFadeInAndOut
        '
        Me.mmuSettingsFadeInAndOut.Checked = True
        Me.mmuSettingsFadeInAndOut.CheckOnClick = True
        Me.mmuSettingsFadeInAndOut.CheckState = System.Windows.Forms.CheckState.Checked
        Me.mmuSettingsFadeInAndOut.Name = "mmuSettingsFadeInAndOut"
        Me.mmuSettingsFadeInAndOut.Size = New System.Drawing.Size(265, 22)
        Me.mmuSettingsFadeInAndOut.Text = "Audio-Abschnitte &ein-/ausfaden§§§§"
        '
        'lblCurClicksInfoProbability
        '
        Me.lblCurClicksInfoProbability.AutoSize = True
        Me.lblCurClicksInfoProbability.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.lblCurClicksInfoProbability.Location = New System.Drawing.Point(12, 481)
        Me.lblCurClicksInfoProbability.Name = "lblCurClicksInfoProbability"
        Me.lblCurClicksInfoProbability.Size = New System.Drawing.Size(13, 14)
        Me.lblCurClicksInfoProbability.TabIndex = 11
        Me.lblCurClicksInfoProbability.Text = "#"
        '
        'tmrPlay
        '
        Me.tmrPlay.Interval = 20
        '
        'mmuInfo
        '
        Me.mmuInfo.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mmuInfoKeyShortcuts})
        Me.mmuInfo.Name = "mmuInfo"
        Me.mmuInfo.Size = New System.Drawing.Size(50, 20)
        Me.mmuInfo.Text = "&Info§09947§"
        '
        'mmuInfoKeyShortcuts
        '
        Me.mmuInfoKeyShortcuts.Name = "mmuInfoKeyShortcuts"
        Me.mmuInfoKeyShortcuts.Size = New System.Drawing.Size(177, 22)
        Me.mmuInfoKeyShortcuts.Text = "&Tastaturbelegung§09948§"
        '
        'picWavMaxZoom
        '
        Me.picWavMaxZoom.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.picWavMaxZoom.BackColor = System.Drawing.SystemColors.Window
        Me.picWavMaxZoom.Location = New System.Drawing.Point(12, 78)
        Me.picWavMaxZoom.Name = "picWavMaxZoom"
        Me.picWavMaxZoom.Size = New System.Drawing.Size(760, 128)
        Me.picWavMaxZoom.TabIndex = 12
        Me.picWavMaxZoom.TabStop = False
        '
        'lvwCurClicksInfoDetailed
        '
        Me.lvwCurClicksInfoDetailed.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lvwCurClicksInfoDetailed.Enabled = False
        Me.lvwCurClicksInfoDetailed.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.lvwCurClicksInfoDetailed.FullRowSelect = True
        Me.lvwCurClicksInfoDetailed.GridLines = True
        Me.lvwCurClicksInfoDetailed.LabelWrap = False
        Me.lvwCurClicksInfoDetailed.Location = New System.Drawing.Point(12, 498)
        Me.lvwCurClicksInfoDetailed.MultiSelect = False
        Me.lvwCurClicksInfoDetailed.Name = "lvwCurClicksInfoDetailed"
        Me.lvwCurClicksInfoDetailed.Size = New System.Drawing.Size(760, 99)
        Me.lvwCurClicksInfoDetailed.TabIndex = 13
        Me.lvwCurClicksInfoDetailed.TabStop = False
        Me.lvwCurClicksInfoDetailed.UseCompatibleStateImageBehavior = False
        Me.lvwCurClicksInfoDetailed.View = System.Windows.Forms.View.Details
        '
        'frmZWavClicks
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.BackColor = System.Drawing.SystemColors.Highlight
        Me.ClientSize = New System.Drawing.Size(794, 645)
        Me.Controls.Add(Me.lvwCurClicksInfoDetailed)
        Me.Controls.Add(Me.picWavMaxZoom)
        Me.Controls.Add(Me.lblCurClicksInfoProbability)
        Me.Controls.Add(Me.lblCurClicksInfo)
        Me.Controls.Add(Me.picWavOverview)
        Me.Controls.Add(Me.picWavCorrected)
        Me.Controls.Add(Me.lblInfo2)
        Me.Controls.Add(Me.lblInfo1)
        Me.Controls.Add(Me.picWav)
        Me.Controls.Add(Me.mnsMain)
        Me.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.HelpButton = True
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmZWavClicks"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "#"
        CType(Me.picWav, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picWavCorrected, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picWavOverview, System.ComponentModel.ISupportInitialize).EndInit()
        Me.mnsMain.ResumeLayout(False)
        Me.mnsMain.PerformLayout()
        CType(Me.picWavMaxZoom, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents picWav As System.Windows.Forms.PictureBox
    Friend WithEvents lblInfo1 As System.Windows.Forms.Label
    Friend WithEvents lblInfo2 As System.Windows.Forms.Label
    Friend WithEvents picWavCorrected As System.Windows.Forms.PictureBox
    Friend WithEvents picWavOverview As System.Windows.Forms.PictureBox
    Friend WithEvents lblCurClicksInfo As System.Windows.Forms.Label
    Friend WithEvents mnsMain As System.Windows.Forms.MenuStrip
    Friend WithEvents lblCurClicksInfoProbability As System.Windows.Forms.Label
    Friend WithEvents tmrPlay As System.Windows.Forms.Timer
    Friend WithEvents mmuSettings As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mmuSettingsFadeInAndOut As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mmuFile As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mmuFileOK As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mmuFileCancel As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mmuInfo As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mmuInfoKeyShortcuts As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents picWavMaxZoom As System.Windows.Forms.PictureBox
    Friend WithEvents lvwCurClicksInfoDetailed As System.Windows.Forms.ListView
End Class
