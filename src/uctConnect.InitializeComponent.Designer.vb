Partial Class uctConnect
    Inherits System.Windows.Forms.UserControl

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(uctConnect))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.cmdViewBoth = New System.Windows.Forms.Button
        Me.cmdViewRight = New System.Windows.Forms.Button
        Me.cmdViewLeft = New System.Windows.Forms.Button
        Me.cmdReplayLarge = New System.Windows.Forms.Button
        Me.cmdRecordLarge = New System.Windows.Forms.Button
        Me.cmdAddSentA2 = New System.Windows.Forms.Button
        Me.cmdAddSentA1 = New System.Windows.Forms.Button
        Me.cmdAddInfoA2 = New System.Windows.Forms.Button
        Me.cmdAddInfoA1 = New System.Windows.Forms.Button
        Me.cmdAddSentQ1 = New System.Windows.Forms.Button
        Me.cmdAddSentQ2 = New System.Windows.Forms.Button
        Me.cmdAddInfoQ1 = New System.Windows.Forms.Button
        Me.cmdAddInfoQ2 = New System.Windows.Forms.Button
        Me.cmdReplaySmall = New System.Windows.Forms.Button
        Me.cmdAudioA2 = New System.Windows.Forms.Button
        Me.cmdAudioA1 = New System.Windows.Forms.Button
        Me.cmdRecordSmall = New System.Windows.Forms.Button
        Me.cmdAudioQ1 = New System.Windows.Forms.Button
        Me.cmdAudioQ2 = New System.Windows.Forms.Button
        Me.pnlInfo = New System.Windows.Forms.Panel
        Me.lblImgInfoCapt_5 = New System.Windows.Forms.Label
        Me.imlInfoCapt = New System.Windows.Forms.ImageList(Me.components)
        Me.lblImgInfoCapt_4 = New System.Windows.Forms.Label
        Me.lblImgInfoCapt_3 = New System.Windows.Forms.Label
        Me.lblImgInfoCapt_2 = New System.Windows.Forms.Label
        Me.lblImgInfoCapt_1 = New System.Windows.Forms.Label
        Me.lblImgInfoCapt_0 = New System.Windows.Forms.Label
        Me.chkShowCorrLink = New System.Windows.Forms.CheckBox
        Me.cmdExamEval = New System.Windows.Forms.Button
        Me.cmdMixWords = New System.Windows.Forms.Button
        Me.lblLinInfoHor_5 = New System.Windows.Forms.Label
        Me.lblLinInfoHor_4 = New System.Windows.Forms.Label
        Me.lblLinInfoHor_3 = New System.Windows.Forms.Label
        Me.lblLinInfoHor_2 = New System.Windows.Forms.Label
        Me.lblLinInfoHor_1 = New System.Windows.Forms.Label
        Me.lblLinInfoHor_0 = New System.Windows.Forms.Label
        Me.lblLinInfoVert_5 = New System.Windows.Forms.Label
        Me.lblLinInfoVert_4 = New System.Windows.Forms.Label
        Me.lblLinInfoVert_3 = New System.Windows.Forms.Label
        Me.lblLinInfoVert_2 = New System.Windows.Forms.Label
        Me.lblLinInfoVert_1 = New System.Windows.Forms.Label
        Me.lblLinInfoVert_0 = New System.Windows.Forms.Label
        Me.lblInfoCapt_1 = New System.Windows.Forms.Label
        Me.lblInfoCapt_0 = New System.Windows.Forms.Label
        Me.lblInfoCapt_2 = New System.Windows.Forms.Label
        Me.lblInfoCapt_3 = New System.Windows.Forms.Label
        Me.lblInfoCapt_4 = New System.Windows.Forms.Label
        Me.lblInfoCapt_5 = New System.Windows.Forms.Label
        Me.lblInfo_2 = New System.Windows.Forms.Label
        Me.lblInfo_3 = New System.Windows.Forms.Label
        Me.lblInfo_4 = New System.Windows.Forms.Label
        Me.lblInfo_1 = New System.Windows.Forms.Label
        Me.lblInfo_0 = New System.Windows.Forms.Label
        Me.lblInfo_5 = New System.Windows.Forms.Label
        Me.pnlControls = New System.Windows.Forms.Panel
        Me.cmdSolve2 = New System.Windows.Forms.Button
        Me.cmdSolve = New System.Windows.Forms.Button
        Me.cmdRight2 = New System.Windows.Forms.Button
        Me.cmdRight = New System.Windows.Forms.Button
        Me.cmdWrong = New System.Windows.Forms.Button
        Me.cmdWrong2 = New System.Windows.Forms.Button
        Me.cmdLearned = New System.Windows.Forms.Button
        Me.cmdLearned2 = New System.Windows.Forms.Button
        Me.cmdHint = New System.Windows.Forms.Button
        Me.vsbText_1 = New System.Windows.Forms.VScrollBar
        Me.tmrExam = New System.Windows.Forms.Timer(Me.components)
        Me.tmrMedia = New System.Windows.Forms.Timer(Me.components)
        Me.lblKeyCode_1 = New System.Windows.Forms.Label
        Me.rtfDisplay = New System.Windows.Forms.RichTextBox
        Me.mnsMain = New System.Windows.Forms.MenuStrip
        Me.mmuUnit = New System.Windows.Forms.ToolStripMenuItem
        Me.mmuCancel = New System.Windows.Forms.ToolStripMenuItem
        Me.mmuSettings = New System.Windows.Forms.ToolStripMenuItem
        Me.mmuOptions = New System.Windows.Forms.ToolStripMenuItem
        Me.mmuControl = New System.Windows.Forms.ToolStripMenuItem
        Me.mmuControlViewLeft = New System.Windows.Forms.ToolStripMenuItem
        Me.mmuControlViewBoth = New System.Windows.Forms.ToolStripMenuItem
        Me.mmuControlViewRight = New System.Windows.Forms.ToolStripMenuItem
        Me.mmuSepControlView = New System.Windows.Forms.ToolStripSeparator
        Me.mmuControlLearned = New System.Windows.Forms.ToolStripMenuItem
        Me.mmuControlWrong = New System.Windows.Forms.ToolStripMenuItem
        Me.mmuControlRight = New System.Windows.Forms.ToolStripMenuItem
        Me.mmuControlSolve = New System.Windows.Forms.ToolStripMenuItem
        Me.mmuSepControl2 = New System.Windows.Forms.ToolStripSeparator
        Me.mmuControlLearned2 = New System.Windows.Forms.ToolStripMenuItem
        Me.mmuControlWrong2 = New System.Windows.Forms.ToolStripMenuItem
        Me.mmuControlRight2 = New System.Windows.Forms.ToolStripMenuItem
        Me.mmuControlSolve2 = New System.Windows.Forms.ToolStripMenuItem
        Me.mmuSepControlAddQ = New System.Windows.Forms.ToolStripSeparator
        Me.mmuControlAddInfoQ1 = New System.Windows.Forms.ToolStripMenuItem
        Me.mmuControlAddInfoQ2 = New System.Windows.Forms.ToolStripMenuItem
        Me.mmuControlAddSentQ1 = New System.Windows.Forms.ToolStripMenuItem
        Me.mmuControlAddSentQ2 = New System.Windows.Forms.ToolStripMenuItem
        Me.mmuControlAudioQ1 = New System.Windows.Forms.ToolStripMenuItem
        Me.mmuControlAudioQ2 = New System.Windows.Forms.ToolStripMenuItem
        Me.mmuSepControlAddA = New System.Windows.Forms.ToolStripSeparator
        Me.mmuControlAddInfoA1 = New System.Windows.Forms.ToolStripMenuItem
        Me.mmuControlAddInfoA2 = New System.Windows.Forms.ToolStripMenuItem
        Me.mmuControlAddSentA1 = New System.Windows.Forms.ToolStripMenuItem
        Me.mmuControlAddSentA2 = New System.Windows.Forms.ToolStripMenuItem
        Me.mmuControlAudioA1 = New System.Windows.Forms.ToolStripMenuItem
        Me.mmuControlAudioA2 = New System.Windows.Forms.ToolStripMenuItem
        Me.mmuSepControlRecord = New System.Windows.Forms.ToolStripSeparator
        Me.mmuControlRecord = New System.Windows.Forms.ToolStripMenuItem
        Me.mmuControlReplay = New System.Windows.Forms.ToolStripMenuItem
        Me.picBox = New System.Windows.Forms.PictureBox
        Me.picAvi = New System.Windows.Forms.PictureBox
        Me.picText_1 = New System.Windows.Forms.PictureBox
        Me.picConnect = New System.Windows.Forms.PictureBox
        Me.picBitmap = New System.Windows.Forms.PictureBox
        Me.tmrHapiError = New System.Windows.Forms.Timer(Me.components)
        Me.picInfo = New System.Windows.Forms.PictureBox
        Me.picScreen = New System.Windows.Forms.PictureBox
        Me.pnlGame = New System.Windows.Forms.Panel
        Me.pnlInfo.SuspendLayout()
        Me.pnlControls.SuspendLayout()
        Me.mnsMain.SuspendLayout()
        CType(Me.picBox, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picAvi, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picText_1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picConnect, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picBitmap, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picInfo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picScreen, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlGame.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmdViewBoth
        '
        Me.cmdViewBoth.BackColor = System.Drawing.SystemColors.Control
        Me.cmdViewBoth.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdViewBoth.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdViewBoth.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdViewBoth.ImageKey = "(Keine)"
        Me.cmdViewBoth.Location = New System.Drawing.Point(304, 239)
        Me.cmdViewBoth.Name = "cmdViewBoth"
        Me.cmdViewBoth.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdViewBoth.Size = New System.Drawing.Size(40, 40)
        Me.cmdViewBoth.TabIndex = 3
        Me.cmdViewBoth.TabStop = False
        Me.cmdViewBoth.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.cmdViewBoth, "Alles aufdecken§00145§")
        Me.cmdViewBoth.UseVisualStyleBackColor = True
        Me.cmdViewBoth.Visible = False
        '
        'cmdViewRight
        '
        Me.cmdViewRight.BackColor = System.Drawing.SystemColors.Control
        Me.cmdViewRight.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdViewRight.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdViewRight.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdViewRight.ImageKey = "(Keine)"
        Me.cmdViewRight.Location = New System.Drawing.Point(360, 239)
        Me.cmdViewRight.Name = "cmdViewRight"
        Me.cmdViewRight.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdViewRight.Size = New System.Drawing.Size(40, 40)
        Me.cmdViewRight.TabIndex = 4
        Me.cmdViewRight.TabStop = False
        Me.cmdViewRight.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.cmdViewRight, "Rechte Hälfte aufdecken§00146§")
        Me.cmdViewRight.UseVisualStyleBackColor = True
        Me.cmdViewRight.Visible = False
        '
        'cmdViewLeft
        '
        Me.cmdViewLeft.BackColor = System.Drawing.SystemColors.Control
        Me.cmdViewLeft.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdViewLeft.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdViewLeft.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdViewLeft.ImageKey = "(Keine)"
        Me.cmdViewLeft.Location = New System.Drawing.Point(248, 239)
        Me.cmdViewLeft.Name = "cmdViewLeft"
        Me.cmdViewLeft.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdViewLeft.Size = New System.Drawing.Size(40, 40)
        Me.cmdViewLeft.TabIndex = 2
        Me.cmdViewLeft.TabStop = False
        Me.cmdViewLeft.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.cmdViewLeft, "Linke Hälfte aufdecken§00147§")
        Me.cmdViewLeft.UseVisualStyleBackColor = True
        Me.cmdViewLeft.Visible = False
        '
        'cmdReplayLarge
        '
        Me.cmdReplayLarge.BackColor = System.Drawing.SystemColors.Control
        Me.cmdReplayLarge.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdReplayLarge.Enabled = False
        Me.cmdReplayLarge.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdReplayLarge.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdReplayLarge.ImageKey = "(Keine)"
        Me.cmdReplayLarge.Location = New System.Drawing.Point(153, 105)
        Me.cmdReplayLarge.Name = "cmdReplayLarge"
        Me.cmdReplayLarge.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdReplayLarge.Size = New System.Drawing.Size(48, 44)
        Me.cmdReplayLarge.TabIndex = 24
        Me.cmdReplayLarge.TabStop = False
        Me.cmdReplayLarge.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.cmdReplayLarge, "Eigene Aufnahme abspielen§00148§")
        Me.cmdReplayLarge.UseVisualStyleBackColor = False
        '
        'cmdRecordLarge
        '
        Me.cmdRecordLarge.BackColor = System.Drawing.SystemColors.Control
        Me.cmdRecordLarge.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdRecordLarge.Enabled = False
        Me.cmdRecordLarge.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdRecordLarge.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdRecordLarge.ImageKey = "(Keine)"
        Me.cmdRecordLarge.Location = New System.Drawing.Point(0, 105)
        Me.cmdRecordLarge.Name = "cmdRecordLarge"
        Me.cmdRecordLarge.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdRecordLarge.Size = New System.Drawing.Size(48, 44)
        Me.cmdRecordLarge.TabIndex = 22
        Me.cmdRecordLarge.TabStop = False
        Me.cmdRecordLarge.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.cmdRecordLarge, "Aufnahme starten§00149§")
        Me.cmdRecordLarge.UseVisualStyleBackColor = False
        '
        'cmdAddSentA2
        '
        Me.cmdAddSentA2.BackColor = System.Drawing.SystemColors.Control
        Me.cmdAddSentA2.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdAddSentA2.Enabled = False
        Me.cmdAddSentA2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdAddSentA2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdAddSentA2.ImageKey = "(Keine)"
        Me.cmdAddSentA2.Location = New System.Drawing.Point(171, 31)
        Me.cmdAddSentA2.Name = "cmdAddSentA2"
        Me.cmdAddSentA2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdAddSentA2.Size = New System.Drawing.Size(30, 30)
        Me.cmdAddSentA2.TabIndex = 12
        Me.cmdAddSentA2.TabStop = False
        Me.cmdAddSentA2.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.cmdAddSentA2, "Alle Sätze§00150§")
        Me.cmdAddSentA2.UseVisualStyleBackColor = False
        '
        'cmdAddSentA1
        '
        Me.cmdAddSentA1.BackColor = System.Drawing.SystemColors.Control
        Me.cmdAddSentA1.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdAddSentA1.Enabled = False
        Me.cmdAddSentA1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdAddSentA1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdAddSentA1.ImageKey = "(Keine)"
        Me.cmdAddSentA1.Location = New System.Drawing.Point(140, 31)
        Me.cmdAddSentA1.Name = "cmdAddSentA1"
        Me.cmdAddSentA1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdAddSentA1.Size = New System.Drawing.Size(30, 30)
        Me.cmdAddSentA1.TabIndex = 10
        Me.cmdAddSentA1.TabStop = False
        Me.cmdAddSentA1.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.cmdAddSentA1, "Nächster Satz§00151§")
        Me.cmdAddSentA1.UseVisualStyleBackColor = False
        '
        'cmdAddInfoA2
        '
        Me.cmdAddInfoA2.BackColor = System.Drawing.SystemColors.Control
        Me.cmdAddInfoA2.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdAddInfoA2.Enabled = False
        Me.cmdAddInfoA2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdAddInfoA2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdAddInfoA2.ImageKey = "(Keine)"
        Me.cmdAddInfoA2.Location = New System.Drawing.Point(171, 0)
        Me.cmdAddInfoA2.Name = "cmdAddInfoA2"
        Me.cmdAddInfoA2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdAddInfoA2.Size = New System.Drawing.Size(30, 30)
        Me.cmdAddInfoA2.TabIndex = 11
        Me.cmdAddInfoA2.TabStop = False
        Me.cmdAddInfoA2.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.cmdAddInfoA2, "Alle Lernhilfen§00152§")
        Me.cmdAddInfoA2.UseVisualStyleBackColor = False
        '
        'cmdAddInfoA1
        '
        Me.cmdAddInfoA1.BackColor = System.Drawing.SystemColors.Control
        Me.cmdAddInfoA1.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdAddInfoA1.Enabled = False
        Me.cmdAddInfoA1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdAddInfoA1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdAddInfoA1.ImageKey = "(Keine)"
        Me.cmdAddInfoA1.Location = New System.Drawing.Point(140, 0)
        Me.cmdAddInfoA1.Name = "cmdAddInfoA1"
        Me.cmdAddInfoA1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdAddInfoA1.Size = New System.Drawing.Size(30, 30)
        Me.cmdAddInfoA1.TabIndex = 9
        Me.cmdAddInfoA1.TabStop = False
        Me.cmdAddInfoA1.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.cmdAddInfoA1, "Nächste Lernhilfe§00153§")
        Me.cmdAddInfoA1.UseVisualStyleBackColor = False
        '
        'cmdAddSentQ1
        '
        Me.cmdAddSentQ1.BackColor = System.Drawing.SystemColors.Control
        Me.cmdAddSentQ1.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdAddSentQ1.Enabled = False
        Me.cmdAddSentQ1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdAddSentQ1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdAddSentQ1.ImageKey = "(Keine)"
        Me.cmdAddSentQ1.Location = New System.Drawing.Point(31, 31)
        Me.cmdAddSentQ1.Name = "cmdAddSentQ1"
        Me.cmdAddSentQ1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdAddSentQ1.Size = New System.Drawing.Size(30, 30)
        Me.cmdAddSentQ1.TabIndex = 6
        Me.cmdAddSentQ1.TabStop = False
        Me.cmdAddSentQ1.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.cmdAddSentQ1, "Nächster Satz§00154§")
        Me.cmdAddSentQ1.UseVisualStyleBackColor = False
        '
        'cmdAddSentQ2
        '
        Me.cmdAddSentQ2.BackColor = System.Drawing.SystemColors.Control
        Me.cmdAddSentQ2.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdAddSentQ2.Enabled = False
        Me.cmdAddSentQ2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdAddSentQ2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdAddSentQ2.ImageKey = "(Keine)"
        Me.cmdAddSentQ2.Location = New System.Drawing.Point(0, 31)
        Me.cmdAddSentQ2.Name = "cmdAddSentQ2"
        Me.cmdAddSentQ2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdAddSentQ2.Size = New System.Drawing.Size(30, 30)
        Me.cmdAddSentQ2.TabIndex = 8
        Me.cmdAddSentQ2.TabStop = False
        Me.cmdAddSentQ2.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.cmdAddSentQ2, "Alle Sätze§00155§")
        Me.cmdAddSentQ2.UseVisualStyleBackColor = False
        '
        'cmdAddInfoQ1
        '
        Me.cmdAddInfoQ1.BackColor = System.Drawing.SystemColors.Control
        Me.cmdAddInfoQ1.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdAddInfoQ1.Enabled = False
        Me.cmdAddInfoQ1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdAddInfoQ1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdAddInfoQ1.ImageKey = "(Keine)"
        Me.cmdAddInfoQ1.Location = New System.Drawing.Point(31, 0)
        Me.cmdAddInfoQ1.Name = "cmdAddInfoQ1"
        Me.cmdAddInfoQ1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdAddInfoQ1.Size = New System.Drawing.Size(30, 30)
        Me.cmdAddInfoQ1.TabIndex = 5
        Me.cmdAddInfoQ1.TabStop = False
        Me.cmdAddInfoQ1.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.cmdAddInfoQ1, "Nächste Lernhilfe§00156§")
        Me.cmdAddInfoQ1.UseVisualStyleBackColor = False
        '
        'cmdAddInfoQ2
        '
        Me.cmdAddInfoQ2.BackColor = System.Drawing.SystemColors.Control
        Me.cmdAddInfoQ2.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdAddInfoQ2.Enabled = False
        Me.cmdAddInfoQ2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdAddInfoQ2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdAddInfoQ2.ImageKey = "(Keine)"
        Me.cmdAddInfoQ2.Location = New System.Drawing.Point(0, 0)
        Me.cmdAddInfoQ2.Name = "cmdAddInfoQ2"
        Me.cmdAddInfoQ2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdAddInfoQ2.Size = New System.Drawing.Size(30, 30)
        Me.cmdAddInfoQ2.TabIndex = 7
        Me.cmdAddInfoQ2.TabStop = False
        Me.cmdAddInfoQ2.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.cmdAddInfoQ2, "Alle Lernhilfen§00157§")
        Me.cmdAddInfoQ2.UseVisualStyleBackColor = False
        '
        'cmdReplaySmall
        '
        Me.cmdReplaySmall.BackColor = System.Drawing.SystemColors.Control
        Me.cmdReplaySmall.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdReplaySmall.Enabled = False
        Me.cmdReplaySmall.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdReplaySmall.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdReplaySmall.Location = New System.Drawing.Point(140, 128)
        Me.cmdReplaySmall.Name = "cmdReplaySmall"
        Me.cmdReplaySmall.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdReplaySmall.Size = New System.Drawing.Size(30, 30)
        Me.cmdReplaySmall.TabIndex = 23
        Me.cmdReplaySmall.TabStop = False
        Me.cmdReplaySmall.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.cmdReplaySmall, "Eigene Aufnahme abspielen§09766§")
        Me.cmdReplaySmall.UseVisualStyleBackColor = False
        '
        'cmdAudioA2
        '
        Me.cmdAudioA2.BackColor = System.Drawing.SystemColors.Control
        Me.cmdAudioA2.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdAudioA2.Enabled = False
        Me.cmdAudioA2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdAudioA2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdAudioA2.Location = New System.Drawing.Point(171, 97)
        Me.cmdAudioA2.Name = "cmdAudioA2"
        Me.cmdAudioA2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdAudioA2.Size = New System.Drawing.Size(30, 30)
        Me.cmdAudioA2.TabIndex = 16
        Me.cmdAudioA2.TabStop = False
        Me.cmdAudioA2.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.cmdAudioA2, "Alle Vertonungen§09767§")
        Me.cmdAudioA2.UseVisualStyleBackColor = False
        '
        'cmdAudioA1
        '
        Me.cmdAudioA1.BackColor = System.Drawing.SystemColors.Control
        Me.cmdAudioA1.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdAudioA1.Enabled = False
        Me.cmdAudioA1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdAudioA1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdAudioA1.Location = New System.Drawing.Point(140, 97)
        Me.cmdAudioA1.Name = "cmdAudioA1"
        Me.cmdAudioA1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdAudioA1.Size = New System.Drawing.Size(30, 30)
        Me.cmdAudioA1.TabIndex = 15
        Me.cmdAudioA1.TabStop = False
        Me.cmdAudioA1.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.cmdAudioA1, "Letzte Vertonung§09768§")
        Me.cmdAudioA1.UseVisualStyleBackColor = False
        '
        'cmdRecordSmall
        '
        Me.cmdRecordSmall.BackColor = System.Drawing.SystemColors.Control
        Me.cmdRecordSmall.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdRecordSmall.Enabled = False
        Me.cmdRecordSmall.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdRecordSmall.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdRecordSmall.Location = New System.Drawing.Point(31, 128)
        Me.cmdRecordSmall.Name = "cmdRecordSmall"
        Me.cmdRecordSmall.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdRecordSmall.Size = New System.Drawing.Size(30, 30)
        Me.cmdRecordSmall.TabIndex = 21
        Me.cmdRecordSmall.TabStop = False
        Me.cmdRecordSmall.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.cmdRecordSmall, "Aufnahme starten§09769§")
        Me.cmdRecordSmall.UseVisualStyleBackColor = False
        '
        'cmdAudioQ1
        '
        Me.cmdAudioQ1.BackColor = System.Drawing.SystemColors.Control
        Me.cmdAudioQ1.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdAudioQ1.Enabled = False
        Me.cmdAudioQ1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdAudioQ1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdAudioQ1.Location = New System.Drawing.Point(31, 97)
        Me.cmdAudioQ1.Name = "cmdAudioQ1"
        Me.cmdAudioQ1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdAudioQ1.Size = New System.Drawing.Size(30, 30)
        Me.cmdAudioQ1.TabIndex = 13
        Me.cmdAudioQ1.TabStop = False
        Me.cmdAudioQ1.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.cmdAudioQ1, "Letzte Vertonung§09770§")
        Me.cmdAudioQ1.UseVisualStyleBackColor = False
        '
        'cmdAudioQ2
        '
        Me.cmdAudioQ2.BackColor = System.Drawing.SystemColors.Control
        Me.cmdAudioQ2.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdAudioQ2.Enabled = False
        Me.cmdAudioQ2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdAudioQ2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdAudioQ2.Location = New System.Drawing.Point(0, 97)
        Me.cmdAudioQ2.Name = "cmdAudioQ2"
        Me.cmdAudioQ2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdAudioQ2.Size = New System.Drawing.Size(30, 30)
        Me.cmdAudioQ2.TabIndex = 14
        Me.cmdAudioQ2.TabStop = False
        Me.cmdAudioQ2.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.cmdAudioQ2, "Alle Vertonungen§09771§")
        Me.cmdAudioQ2.UseVisualStyleBackColor = False
        '
        'pnlInfo
        '
        Me.pnlInfo.BackColor = System.Drawing.SystemColors.Control
        Me.pnlInfo.Controls.Add(Me.lblImgInfoCapt_5)
        Me.pnlInfo.Controls.Add(Me.lblImgInfoCapt_4)
        Me.pnlInfo.Controls.Add(Me.lblImgInfoCapt_3)
        Me.pnlInfo.Controls.Add(Me.lblImgInfoCapt_2)
        Me.pnlInfo.Controls.Add(Me.lblImgInfoCapt_1)
        Me.pnlInfo.Controls.Add(Me.lblImgInfoCapt_0)
        Me.pnlInfo.Controls.Add(Me.chkShowCorrLink)
        Me.pnlInfo.Controls.Add(Me.cmdExamEval)
        Me.pnlInfo.Controls.Add(Me.cmdMixWords)
        Me.pnlInfo.Controls.Add(Me.lblLinInfoHor_5)
        Me.pnlInfo.Controls.Add(Me.lblLinInfoHor_4)
        Me.pnlInfo.Controls.Add(Me.lblLinInfoHor_3)
        Me.pnlInfo.Controls.Add(Me.lblLinInfoHor_2)
        Me.pnlInfo.Controls.Add(Me.lblLinInfoHor_1)
        Me.pnlInfo.Controls.Add(Me.lblLinInfoHor_0)
        Me.pnlInfo.Controls.Add(Me.lblLinInfoVert_5)
        Me.pnlInfo.Controls.Add(Me.lblLinInfoVert_4)
        Me.pnlInfo.Controls.Add(Me.lblLinInfoVert_3)
        Me.pnlInfo.Controls.Add(Me.lblLinInfoVert_2)
        Me.pnlInfo.Controls.Add(Me.lblLinInfoVert_1)
        Me.pnlInfo.Controls.Add(Me.lblLinInfoVert_0)
        Me.pnlInfo.Controls.Add(Me.lblInfoCapt_1)
        Me.pnlInfo.Controls.Add(Me.lblInfoCapt_0)
        Me.pnlInfo.Controls.Add(Me.lblInfoCapt_2)
        Me.pnlInfo.Controls.Add(Me.lblInfoCapt_3)
        Me.pnlInfo.Controls.Add(Me.lblInfoCapt_4)
        Me.pnlInfo.Controls.Add(Me.lblInfoCapt_5)
        Me.pnlInfo.Controls.Add(Me.lblInfo_2)
        Me.pnlInfo.Controls.Add(Me.lblInfo_3)
        Me.pnlInfo.Controls.Add(Me.lblInfo_4)
        Me.pnlInfo.Controls.Add(Me.lblInfo_1)
        Me.pnlInfo.Controls.Add(Me.lblInfo_0)
        Me.pnlInfo.Controls.Add(Me.lblInfo_5)
        Me.pnlInfo.Cursor = System.Windows.Forms.Cursors.Default
        Me.pnlInfo.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pnlInfo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlInfo.Location = New System.Drawing.Point(432, 287)
        Me.pnlInfo.Name = "pnlInfo"
        Me.pnlInfo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.pnlInfo.Size = New System.Drawing.Size(97, 158)
        Me.pnlInfo.TabIndex = 31
        Me.pnlInfo.Visible = False
        '
        'lblImgInfoCapt_5
        '
        Me.lblImgInfoCapt_5.ImageList = Me.imlInfoCapt
        Me.lblImgInfoCapt_5.Location = New System.Drawing.Point(8, 99)
        Me.lblImgInfoCapt_5.Name = "lblImgInfoCapt_5"
        Me.lblImgInfoCapt_5.Size = New System.Drawing.Size(16, 20)
        Me.lblImgInfoCapt_5.TabIndex = 81
        '
        'imlInfoCapt
        '
        Me.imlInfoCapt.ImageStream = CType(resources.GetObject("imlInfoCapt.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imlInfoCapt.TransparentColor = System.Drawing.Color.White
        Me.imlInfoCapt.Images.SetKeyName(0, "Time.bmp")
        Me.imlInfoCapt.Images.SetKeyName(1, "Mark.bmp")
        Me.imlInfoCapt.Images.SetKeyName(2, "PerCent.bmp")
        Me.imlInfoCapt.Images.SetKeyName(3, "Points.bmp")
        Me.imlInfoCapt.Images.SetKeyName(4, "Progress.bmp")
        Me.imlInfoCapt.Images.SetKeyName(5, "Speed.bmp")
        '
        'lblImgInfoCapt_4
        '
        Me.lblImgInfoCapt_4.ImageList = Me.imlInfoCapt
        Me.lblImgInfoCapt_4.Location = New System.Drawing.Point(8, 75)
        Me.lblImgInfoCapt_4.Name = "lblImgInfoCapt_4"
        Me.lblImgInfoCapt_4.Size = New System.Drawing.Size(16, 20)
        Me.lblImgInfoCapt_4.TabIndex = 80
        '
        'lblImgInfoCapt_3
        '
        Me.lblImgInfoCapt_3.ImageList = Me.imlInfoCapt
        Me.lblImgInfoCapt_3.Location = New System.Drawing.Point(8, 51)
        Me.lblImgInfoCapt_3.Name = "lblImgInfoCapt_3"
        Me.lblImgInfoCapt_3.Size = New System.Drawing.Size(16, 20)
        Me.lblImgInfoCapt_3.TabIndex = 79
        '
        'lblImgInfoCapt_2
        '
        Me.lblImgInfoCapt_2.ImageList = Me.imlInfoCapt
        Me.lblImgInfoCapt_2.Location = New System.Drawing.Point(8, 27)
        Me.lblImgInfoCapt_2.Name = "lblImgInfoCapt_2"
        Me.lblImgInfoCapt_2.Size = New System.Drawing.Size(16, 20)
        Me.lblImgInfoCapt_2.TabIndex = 78
        '
        'lblImgInfoCapt_1
        '
        Me.lblImgInfoCapt_1.ImageList = Me.imlInfoCapt
        Me.lblImgInfoCapt_1.Location = New System.Drawing.Point(8, 3)
        Me.lblImgInfoCapt_1.Name = "lblImgInfoCapt_1"
        Me.lblImgInfoCapt_1.Size = New System.Drawing.Size(16, 20)
        Me.lblImgInfoCapt_1.TabIndex = 77
        '
        'lblImgInfoCapt_0
        '
        Me.lblImgInfoCapt_0.ImageList = Me.imlInfoCapt
        Me.lblImgInfoCapt_0.Location = New System.Drawing.Point(8, 0)
        Me.lblImgInfoCapt_0.Name = "lblImgInfoCapt_0"
        Me.lblImgInfoCapt_0.Size = New System.Drawing.Size(16, 20)
        Me.lblImgInfoCapt_0.TabIndex = 76
        '
        'chkShowCorrLink
        '
        Me.chkShowCorrLink.BackColor = System.Drawing.SystemColors.Highlight
        Me.chkShowCorrLink.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkShowCorrLink.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkShowCorrLink.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.chkShowCorrLink.Location = New System.Drawing.Point(8, 104)
        Me.chkShowCorrLink.Name = "chkShowCorrLink"
        Me.chkShowCorrLink.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkShowCorrLink.Size = New System.Drawing.Size(81, 17)
        Me.chkShowCorrLink.TabIndex = 44
        Me.chkShowCorrLink.Text = "&Lösungen§00158§"
        Me.chkShowCorrLink.UseVisualStyleBackColor = False
        Me.chkShowCorrLink.Visible = False
        '
        'cmdExamEval
        '
        Me.cmdExamEval.BackColor = System.Drawing.SystemColors.Control
        Me.cmdExamEval.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdExamEval.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdExamEval.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdExamEval.Location = New System.Drawing.Point(8, 96)
        Me.cmdExamEval.Name = "cmdExamEval"
        Me.cmdExamEval.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdExamEval.Size = New System.Drawing.Size(81, 25)
        Me.cmdExamEval.TabIndex = 26
        Me.cmdExamEval.TabStop = False
        Me.cmdExamEval.Text = "Auswerten {{einer Prüfungslektion}}§00159§"
        Me.cmdExamEval.UseVisualStyleBackColor = False
        Me.cmdExamEval.Visible = False
        '
        'cmdMixWords
        '
        Me.cmdMixWords.BackColor = System.Drawing.SystemColors.Control
        Me.cmdMixWords.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdMixWords.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdMixWords.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdMixWords.Location = New System.Drawing.Point(8, 96)
        Me.cmdMixWords.Name = "cmdMixWords"
        Me.cmdMixWords.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdMixWords.Size = New System.Drawing.Size(81, 25)
        Me.cmdMixWords.TabIndex = 25
        Me.cmdMixWords.TabStop = False
        Me.cmdMixWords.Text = "&Mischen§00160§"
        Me.cmdMixWords.UseVisualStyleBackColor = False
        Me.cmdMixWords.Visible = False
        '
        'lblLinInfoHor_5
        '
        Me.lblLinInfoHor_5.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblLinInfoHor_5.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblLinInfoHor_5.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLinInfoHor_5.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblLinInfoHor_5.Location = New System.Drawing.Point(8, 120)
        Me.lblLinInfoHor_5.Name = "lblLinInfoHor_5"
        Me.lblLinInfoHor_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblLinInfoHor_5.Size = New System.Drawing.Size(80, 1)
        Me.lblLinInfoHor_5.TabIndex = 56
        Me.lblLinInfoHor_5.Visible = False
        '
        'lblLinInfoHor_4
        '
        Me.lblLinInfoHor_4.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblLinInfoHor_4.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblLinInfoHor_4.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLinInfoHor_4.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblLinInfoHor_4.Location = New System.Drawing.Point(8, 96)
        Me.lblLinInfoHor_4.Name = "lblLinInfoHor_4"
        Me.lblLinInfoHor_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblLinInfoHor_4.Size = New System.Drawing.Size(80, 1)
        Me.lblLinInfoHor_4.TabIndex = 55
        Me.lblLinInfoHor_4.Visible = False
        '
        'lblLinInfoHor_3
        '
        Me.lblLinInfoHor_3.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblLinInfoHor_3.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblLinInfoHor_3.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLinInfoHor_3.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblLinInfoHor_3.Location = New System.Drawing.Point(8, 72)
        Me.lblLinInfoHor_3.Name = "lblLinInfoHor_3"
        Me.lblLinInfoHor_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblLinInfoHor_3.Size = New System.Drawing.Size(80, 1)
        Me.lblLinInfoHor_3.TabIndex = 54
        Me.lblLinInfoHor_3.Visible = False
        '
        'lblLinInfoHor_2
        '
        Me.lblLinInfoHor_2.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblLinInfoHor_2.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblLinInfoHor_2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLinInfoHor_2.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblLinInfoHor_2.Location = New System.Drawing.Point(8, 48)
        Me.lblLinInfoHor_2.Name = "lblLinInfoHor_2"
        Me.lblLinInfoHor_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblLinInfoHor_2.Size = New System.Drawing.Size(80, 1)
        Me.lblLinInfoHor_2.TabIndex = 53
        Me.lblLinInfoHor_2.Visible = False
        '
        'lblLinInfoHor_1
        '
        Me.lblLinInfoHor_1.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblLinInfoHor_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblLinInfoHor_1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLinInfoHor_1.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblLinInfoHor_1.Location = New System.Drawing.Point(8, 24)
        Me.lblLinInfoHor_1.Name = "lblLinInfoHor_1"
        Me.lblLinInfoHor_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblLinInfoHor_1.Size = New System.Drawing.Size(80, 1)
        Me.lblLinInfoHor_1.TabIndex = 52
        Me.lblLinInfoHor_1.Visible = False
        '
        'lblLinInfoHor_0
        '
        Me.lblLinInfoHor_0.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblLinInfoHor_0.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblLinInfoHor_0.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLinInfoHor_0.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblLinInfoHor_0.Location = New System.Drawing.Point(8, 14)
        Me.lblLinInfoHor_0.Name = "lblLinInfoHor_0"
        Me.lblLinInfoHor_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblLinInfoHor_0.Size = New System.Drawing.Size(80, 1)
        Me.lblLinInfoHor_0.TabIndex = 51
        Me.lblLinInfoHor_0.Visible = False
        '
        'lblLinInfoVert_5
        '
        Me.lblLinInfoVert_5.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblLinInfoVert_5.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblLinInfoVert_5.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLinInfoVert_5.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblLinInfoVert_5.Location = New System.Drawing.Point(88, 114)
        Me.lblLinInfoVert_5.Name = "lblLinInfoVert_5"
        Me.lblLinInfoVert_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblLinInfoVert_5.Size = New System.Drawing.Size(1, 7)
        Me.lblLinInfoVert_5.TabIndex = 50
        Me.lblLinInfoVert_5.Visible = False
        '
        'lblLinInfoVert_4
        '
        Me.lblLinInfoVert_4.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblLinInfoVert_4.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblLinInfoVert_4.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLinInfoVert_4.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblLinInfoVert_4.Location = New System.Drawing.Point(88, 90)
        Me.lblLinInfoVert_4.Name = "lblLinInfoVert_4"
        Me.lblLinInfoVert_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblLinInfoVert_4.Size = New System.Drawing.Size(1, 7)
        Me.lblLinInfoVert_4.TabIndex = 49
        Me.lblLinInfoVert_4.Visible = False
        '
        'lblLinInfoVert_3
        '
        Me.lblLinInfoVert_3.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblLinInfoVert_3.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblLinInfoVert_3.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLinInfoVert_3.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblLinInfoVert_3.Location = New System.Drawing.Point(88, 66)
        Me.lblLinInfoVert_3.Name = "lblLinInfoVert_3"
        Me.lblLinInfoVert_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblLinInfoVert_3.Size = New System.Drawing.Size(1, 7)
        Me.lblLinInfoVert_3.TabIndex = 48
        Me.lblLinInfoVert_3.Visible = False
        '
        'lblLinInfoVert_2
        '
        Me.lblLinInfoVert_2.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblLinInfoVert_2.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblLinInfoVert_2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLinInfoVert_2.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblLinInfoVert_2.Location = New System.Drawing.Point(88, 42)
        Me.lblLinInfoVert_2.Name = "lblLinInfoVert_2"
        Me.lblLinInfoVert_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblLinInfoVert_2.Size = New System.Drawing.Size(1, 7)
        Me.lblLinInfoVert_2.TabIndex = 47
        Me.lblLinInfoVert_2.Visible = False
        '
        'lblLinInfoVert_1
        '
        Me.lblLinInfoVert_1.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblLinInfoVert_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblLinInfoVert_1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLinInfoVert_1.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblLinInfoVert_1.Location = New System.Drawing.Point(88, 18)
        Me.lblLinInfoVert_1.Name = "lblLinInfoVert_1"
        Me.lblLinInfoVert_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblLinInfoVert_1.Size = New System.Drawing.Size(1, 7)
        Me.lblLinInfoVert_1.TabIndex = 46
        Me.lblLinInfoVert_1.Visible = False
        '
        'lblLinInfoVert_0
        '
        Me.lblLinInfoVert_0.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblLinInfoVert_0.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblLinInfoVert_0.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLinInfoVert_0.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblLinInfoVert_0.Location = New System.Drawing.Point(88, 8)
        Me.lblLinInfoVert_0.Name = "lblLinInfoVert_0"
        Me.lblLinInfoVert_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblLinInfoVert_0.Size = New System.Drawing.Size(1, 7)
        Me.lblLinInfoVert_0.TabIndex = 45
        Me.lblLinInfoVert_0.Visible = False
        '
        'lblInfoCapt_1
        '
        Me.lblInfoCapt_1.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblInfoCapt_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblInfoCapt_1.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInfoCapt_1.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblInfoCapt_1.Location = New System.Drawing.Point(8, 8)
        Me.lblInfoCapt_1.Name = "lblInfoCapt_1"
        Me.lblInfoCapt_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblInfoCapt_1.Size = New System.Drawing.Size(97, 17)
        Me.lblInfoCapt_1.TabIndex = 37
        Me.lblInfoCapt_1.Visible = False
        '
        'lblInfoCapt_0
        '
        Me.lblInfoCapt_0.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblInfoCapt_0.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblInfoCapt_0.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInfoCapt_0.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblInfoCapt_0.Location = New System.Drawing.Point(8, 0)
        Me.lblInfoCapt_0.Name = "lblInfoCapt_0"
        Me.lblInfoCapt_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblInfoCapt_0.Size = New System.Drawing.Size(97, 17)
        Me.lblInfoCapt_0.TabIndex = 36
        Me.lblInfoCapt_0.Visible = False
        '
        'lblInfoCapt_2
        '
        Me.lblInfoCapt_2.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblInfoCapt_2.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblInfoCapt_2.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInfoCapt_2.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblInfoCapt_2.Location = New System.Drawing.Point(8, 32)
        Me.lblInfoCapt_2.Name = "lblInfoCapt_2"
        Me.lblInfoCapt_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblInfoCapt_2.Size = New System.Drawing.Size(97, 17)
        Me.lblInfoCapt_2.TabIndex = 35
        Me.lblInfoCapt_2.Visible = False
        '
        'lblInfoCapt_3
        '
        Me.lblInfoCapt_3.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblInfoCapt_3.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblInfoCapt_3.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInfoCapt_3.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblInfoCapt_3.Location = New System.Drawing.Point(8, 56)
        Me.lblInfoCapt_3.Name = "lblInfoCapt_3"
        Me.lblInfoCapt_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblInfoCapt_3.Size = New System.Drawing.Size(97, 17)
        Me.lblInfoCapt_3.TabIndex = 34
        Me.lblInfoCapt_3.Visible = False
        '
        'lblInfoCapt_4
        '
        Me.lblInfoCapt_4.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblInfoCapt_4.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblInfoCapt_4.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInfoCapt_4.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblInfoCapt_4.Location = New System.Drawing.Point(8, 80)
        Me.lblInfoCapt_4.Name = "lblInfoCapt_4"
        Me.lblInfoCapt_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblInfoCapt_4.Size = New System.Drawing.Size(97, 17)
        Me.lblInfoCapt_4.TabIndex = 33
        Me.lblInfoCapt_4.Visible = False
        '
        'lblInfoCapt_5
        '
        Me.lblInfoCapt_5.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblInfoCapt_5.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblInfoCapt_5.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInfoCapt_5.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblInfoCapt_5.Location = New System.Drawing.Point(8, 104)
        Me.lblInfoCapt_5.Name = "lblInfoCapt_5"
        Me.lblInfoCapt_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblInfoCapt_5.Size = New System.Drawing.Size(97, 17)
        Me.lblInfoCapt_5.TabIndex = 32
        Me.lblInfoCapt_5.Visible = False
        '
        'lblInfo_2
        '
        Me.lblInfo_2.BackColor = System.Drawing.SystemColors.Control
        Me.lblInfo_2.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblInfo_2.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInfo_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblInfo_2.Location = New System.Drawing.Point(24, 32)
        Me.lblInfo_2.Name = "lblInfo_2"
        Me.lblInfo_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblInfo_2.Size = New System.Drawing.Size(61, 17)
        Me.lblInfo_2.TabIndex = 41
        Me.lblInfo_2.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblInfo_3
        '
        Me.lblInfo_3.BackColor = System.Drawing.SystemColors.Control
        Me.lblInfo_3.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblInfo_3.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInfo_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblInfo_3.Location = New System.Drawing.Point(24, 56)
        Me.lblInfo_3.Name = "lblInfo_3"
        Me.lblInfo_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblInfo_3.Size = New System.Drawing.Size(61, 17)
        Me.lblInfo_3.TabIndex = 43
        Me.lblInfo_3.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblInfo_4
        '
        Me.lblInfo_4.BackColor = System.Drawing.SystemColors.Control
        Me.lblInfo_4.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblInfo_4.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInfo_4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblInfo_4.Location = New System.Drawing.Point(24, 80)
        Me.lblInfo_4.Name = "lblInfo_4"
        Me.lblInfo_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblInfo_4.Size = New System.Drawing.Size(61, 17)
        Me.lblInfo_4.TabIndex = 40
        Me.lblInfo_4.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblInfo_1
        '
        Me.lblInfo_1.BackColor = System.Drawing.SystemColors.Control
        Me.lblInfo_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblInfo_1.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInfo_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblInfo_1.Location = New System.Drawing.Point(24, 8)
        Me.lblInfo_1.Name = "lblInfo_1"
        Me.lblInfo_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblInfo_1.Size = New System.Drawing.Size(61, 17)
        Me.lblInfo_1.TabIndex = 42
        Me.lblInfo_1.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblInfo_0
        '
        Me.lblInfo_0.BackColor = System.Drawing.SystemColors.Control
        Me.lblInfo_0.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblInfo_0.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInfo_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblInfo_0.Location = New System.Drawing.Point(24, 0)
        Me.lblInfo_0.Name = "lblInfo_0"
        Me.lblInfo_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblInfo_0.Size = New System.Drawing.Size(61, 17)
        Me.lblInfo_0.TabIndex = 39
        Me.lblInfo_0.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.lblInfo_0.Visible = False
        '
        'lblInfo_5
        '
        Me.lblInfo_5.BackColor = System.Drawing.SystemColors.Control
        Me.lblInfo_5.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblInfo_5.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInfo_5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblInfo_5.Location = New System.Drawing.Point(24, 104)
        Me.lblInfo_5.Name = "lblInfo_5"
        Me.lblInfo_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblInfo_5.Size = New System.Drawing.Size(61, 17)
        Me.lblInfo_5.TabIndex = 38
        Me.lblInfo_5.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'pnlControls
        '
        Me.pnlControls.BackColor = System.Drawing.SystemColors.Control
        Me.pnlControls.Controls.Add(Me.cmdReplaySmall)
        Me.pnlControls.Controls.Add(Me.cmdAudioA2)
        Me.pnlControls.Controls.Add(Me.cmdAudioA1)
        Me.pnlControls.Controls.Add(Me.cmdRecordSmall)
        Me.pnlControls.Controls.Add(Me.cmdAudioQ1)
        Me.pnlControls.Controls.Add(Me.cmdAudioQ2)
        Me.pnlControls.Controls.Add(Me.cmdReplayLarge)
        Me.pnlControls.Controls.Add(Me.cmdSolve2)
        Me.pnlControls.Controls.Add(Me.cmdSolve)
        Me.pnlControls.Controls.Add(Me.cmdRecordLarge)
        Me.pnlControls.Controls.Add(Me.cmdRight2)
        Me.pnlControls.Controls.Add(Me.cmdRight)
        Me.pnlControls.Controls.Add(Me.cmdWrong)
        Me.pnlControls.Controls.Add(Me.cmdWrong2)
        Me.pnlControls.Controls.Add(Me.cmdAddSentA2)
        Me.pnlControls.Controls.Add(Me.cmdAddSentA1)
        Me.pnlControls.Controls.Add(Me.cmdAddInfoA2)
        Me.pnlControls.Controls.Add(Me.cmdAddInfoA1)
        Me.pnlControls.Controls.Add(Me.cmdLearned)
        Me.pnlControls.Controls.Add(Me.cmdLearned2)
        Me.pnlControls.Controls.Add(Me.cmdAddSentQ1)
        Me.pnlControls.Controls.Add(Me.cmdAddSentQ2)
        Me.pnlControls.Controls.Add(Me.cmdAddInfoQ1)
        Me.pnlControls.Controls.Add(Me.cmdAddInfoQ2)
        Me.pnlControls.Controls.Add(Me.cmdHint)
        Me.pnlControls.Cursor = System.Windows.Forms.Cursors.Default
        Me.pnlControls.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pnlControls.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlControls.Location = New System.Drawing.Point(224, 287)
        Me.pnlControls.Name = "pnlControls"
        Me.pnlControls.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.pnlControls.Size = New System.Drawing.Size(200, 158)
        Me.pnlControls.TabIndex = 30
        '
        'cmdSolve2
        '
        Me.cmdSolve2.BackColor = System.Drawing.SystemColors.Control
        Me.cmdSolve2.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdSolve2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSolve2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdSolve2.Location = New System.Drawing.Point(66, 128)
        Me.cmdSolve2.Name = "cmdSolve2"
        Me.cmdSolve2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdSolve2.Size = New System.Drawing.Size(71, 21)
        Me.cmdSolve2.TabIndex = 17
        Me.cmdSolve2.TabStop = False
        Me.cmdSolve2.UseVisualStyleBackColor = False
        '
        'cmdSolve
        '
        Me.cmdSolve.BackColor = System.Drawing.SystemColors.Control
        Me.cmdSolve.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdSolve.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSolve.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdSolve.Location = New System.Drawing.Point(66, 97)
        Me.cmdSolve.Name = "cmdSolve"
        Me.cmdSolve.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdSolve.Size = New System.Drawing.Size(71, 31)
        Me.cmdSolve.TabIndex = 0
        Me.cmdSolve.TabStop = False
        Me.cmdSolve.Text = "&Lösung§00161§"
        Me.cmdSolve.UseVisualStyleBackColor = False
        '
        'cmdRight2
        '
        Me.cmdRight2.BackColor = System.Drawing.SystemColors.Control
        Me.cmdRight2.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdRight2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdRight2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdRight2.Location = New System.Drawing.Point(176, 64)
        Me.cmdRight2.Name = "cmdRight2"
        Me.cmdRight2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdRight2.Size = New System.Drawing.Size(25, 31)
        Me.cmdRight2.TabIndex = 18
        Me.cmdRight2.TabStop = False
        Me.cmdRight2.UseVisualStyleBackColor = False
        '
        'cmdRight
        '
        Me.cmdRight.BackColor = System.Drawing.SystemColors.Control
        Me.cmdRight.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdRight.Enabled = False
        Me.cmdRight.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdRight.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdRight.Location = New System.Drawing.Point(103, 64)
        Me.cmdRight.Name = "cmdRight"
        Me.cmdRight.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdRight.Size = New System.Drawing.Size(71, 31)
        Me.cmdRight.TabIndex = 2
        Me.cmdRight.TabStop = False
        Me.cmdRight.Text = "&Richtig§00163§"
        Me.cmdRight.UseVisualStyleBackColor = False
        '
        'cmdWrong
        '
        Me.cmdWrong.BackColor = System.Drawing.SystemColors.Control
        Me.cmdWrong.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdWrong.Enabled = False
        Me.cmdWrong.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdWrong.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdWrong.Location = New System.Drawing.Point(28, 64)
        Me.cmdWrong.Name = "cmdWrong"
        Me.cmdWrong.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdWrong.Size = New System.Drawing.Size(71, 31)
        Me.cmdWrong.TabIndex = 3
        Me.cmdWrong.TabStop = False
        Me.cmdWrong.Text = "&Falsch§00164§"
        Me.cmdWrong.UseVisualStyleBackColor = False
        '
        'cmdWrong2
        '
        Me.cmdWrong2.BackColor = System.Drawing.SystemColors.Control
        Me.cmdWrong2.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdWrong2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdWrong2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdWrong2.Location = New System.Drawing.Point(0, 64)
        Me.cmdWrong2.Name = "cmdWrong2"
        Me.cmdWrong2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdWrong2.Size = New System.Drawing.Size(25, 31)
        Me.cmdWrong2.TabIndex = 19
        Me.cmdWrong2.TabStop = False
        Me.cmdWrong2.UseVisualStyleBackColor = False
        '
        'cmdLearned
        '
        Me.cmdLearned.BackColor = System.Drawing.SystemColors.Control
        Me.cmdLearned.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdLearned.Enabled = False
        Me.cmdLearned.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdLearned.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdLearned.Location = New System.Drawing.Point(66, 31)
        Me.cmdLearned.Name = "cmdLearned"
        Me.cmdLearned.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdLearned.Size = New System.Drawing.Size(71, 31)
        Me.cmdLearned.TabIndex = 4
        Me.cmdLearned.TabStop = False
        Me.cmdLearned.Text = "&Trainiert§00165§"
        Me.cmdLearned.UseVisualStyleBackColor = False
        '
        'cmdLearned2
        '
        Me.cmdLearned2.BackColor = System.Drawing.SystemColors.Control
        Me.cmdLearned2.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdLearned2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdLearned2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdLearned2.Location = New System.Drawing.Point(66, 8)
        Me.cmdLearned2.Name = "cmdLearned2"
        Me.cmdLearned2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdLearned2.Size = New System.Drawing.Size(71, 21)
        Me.cmdLearned2.TabIndex = 20
        Me.cmdLearned2.TabStop = False
        Me.cmdLearned2.UseVisualStyleBackColor = False
        '
        'cmdHint
        '
        Me.cmdHint.BackColor = System.Drawing.SystemColors.Control
        Me.cmdHint.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdHint.Enabled = False
        Me.cmdHint.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdHint.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdHint.Location = New System.Drawing.Point(28, 64)
        Me.cmdHint.Name = "cmdHint"
        Me.cmdHint.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdHint.Size = New System.Drawing.Size(146, 31)
        Me.cmdHint.TabIndex = 1
        Me.cmdHint.TabStop = False
        Me.cmdHint.Text = "&Vorsagen§00162§"
        Me.cmdHint.UseVisualStyleBackColor = False
        Me.cmdHint.Visible = False
        '
        'vsbText_1
        '
        Me.vsbText_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.vsbText_1.LargeChange = 1
        Me.vsbText_1.Location = New System.Drawing.Point(240, 32)
        Me.vsbText_1.Maximum = 32767
        Me.vsbText_1.Name = "vsbText_1"
        Me.vsbText_1.Size = New System.Drawing.Size(12, 41)
        Me.vsbText_1.TabIndex = 1
        Me.vsbText_1.Visible = False
        '
        'tmrMedia
        '
        Me.tmrMedia.Interval = 1
        '
        'lblKeyCode_1
        '
        Me.lblKeyCode_1.BackColor = System.Drawing.SystemColors.Control
        Me.lblKeyCode_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblKeyCode_1.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblKeyCode_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblKeyCode_1.Location = New System.Drawing.Point(0, 32)
        Me.lblKeyCode_1.Name = "lblKeyCode_1"
        Me.lblKeyCode_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblKeyCode_1.Size = New System.Drawing.Size(13, 41)
        Me.lblKeyCode_1.TabIndex = 27
        Me.lblKeyCode_1.Text = "m"
        Me.lblKeyCode_1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblKeyCode_1.Visible = False
        '
        'rtfDisplay
        '
        Me.rtfDisplay.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rtfDisplay.Location = New System.Drawing.Point(24, 295)
        Me.rtfDisplay.Name = "rtfDisplay"
        Me.rtfDisplay.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.Vertical
        Me.rtfDisplay.Size = New System.Drawing.Size(24, 24)
        Me.rtfDisplay.TabIndex = 68
        Me.rtfDisplay.Text = ""
        Me.rtfDisplay.Visible = False
        '
        'mnsMain
        '
        Me.mnsMain.BackColor = System.Drawing.SystemColors.Control
        Me.mnsMain.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mmuUnit, Me.mmuSettings, Me.mmuControl})
        Me.mnsMain.Location = New System.Drawing.Point(0, 0)
        Me.mnsMain.Name = "mnsMain"
        Me.mnsMain.Size = New System.Drawing.Size(644, 24)
        Me.mnsMain.TabIndex = 69
        Me.mnsMain.Text = "MenuStrip1"
        Me.mnsMain.Visible = False
        '
        'mmuUnit
        '
        Me.mmuUnit.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mmuCancel})
        Me.mmuUnit.Name = "mmuUnit"
        Me.mmuUnit.Size = New System.Drawing.Size(98, 20)
        Me.mmuUnit.Text = "Le&ktion§00166§"
        '
        'mmuCancel
        '
        Me.mmuCancel.Name = "mmuCancel"
        Me.mmuCancel.Size = New System.Drawing.Size(172, 22)
        Me.mmuCancel.Text = "&Abbrechen§00167§"
        '
        'mmuSettings
        '
        Me.mmuSettings.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mmuOptions})
        Me.mmuSettings.Name = "mmuSettings"
        Me.mmuSettings.Size = New System.Drawing.Size(130, 20)
        Me.mmuSettings.Text = "&Einstellungen§00168§"
        '
        'mmuOptions
        '
        Me.mmuOptions.Name = "mmuOptions"
        Me.mmuOptions.Size = New System.Drawing.Size(164, 22)
        Me.mmuOptions.Text = "&Optionen§00169§"
        '
        'mmuControl
        '
        Me.mmuControl.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mmuControlViewLeft, Me.mmuControlViewBoth, Me.mmuControlViewRight, Me.mmuSepControlView, Me.mmuControlLearned, Me.mmuControlWrong, Me.mmuControlRight, Me.mmuControlSolve, Me.mmuSepControl2, Me.mmuControlLearned2, Me.mmuControlWrong2, Me.mmuControlRight2, Me.mmuControlSolve2, Me.mmuSepControlAddQ, Me.mmuControlAddInfoQ1, Me.mmuControlAddInfoQ2, Me.mmuControlAddSentQ1, Me.mmuControlAddSentQ2, Me.mmuControlAudioQ1, Me.mmuControlAudioQ2, Me.mmuSepControlAddA, Me.mmuControlAddInfoA1, Me.mmuControlAddInfoA2, Me.mmuControlAddSentA1, Me.mmuControlAddSentA2, Me.mmuControlAudioA1, Me.mmuControlAudioA2, Me.mmuSepControlRecord, Me.mmuControlRecord, Me.mmuControlReplay})
        Me.mmuControl.Name = "mmuControl"
        Me.mmuControl.Size = New System.Drawing.Size(113, 20)
        Me.mmuControl.Text = "Ste&uerung§09729§"
        '
        'mmuControlViewLeft
        '
        Me.mmuControlViewLeft.Name = "mmuControlViewLeft"
        Me.mmuControlViewLeft.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.D3), System.Windows.Forms.Keys)
        Me.mmuControlViewLeft.Size = New System.Drawing.Size(152, 22)
        Me.mmuControlViewLeft.Text = "#"
        '
        'mmuControlViewBoth
        '
        Me.mmuControlViewBoth.Name = "mmuControlViewBoth"
        Me.mmuControlViewBoth.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.D4), System.Windows.Forms.Keys)
        Me.mmuControlViewBoth.Size = New System.Drawing.Size(152, 22)
        Me.mmuControlViewBoth.Text = "#"
        '
        'mmuControlViewRight
        '
        Me.mmuControlViewRight.Name = "mmuControlViewRight"
        Me.mmuControlViewRight.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.D5), System.Windows.Forms.Keys)
        Me.mmuControlViewRight.Size = New System.Drawing.Size(152, 22)
        Me.mmuControlViewRight.Text = "#"
        '
        'mmuSepControlView
        '
        Me.mmuSepControlView.Name = "mmuSepControlView"
        Me.mmuSepControlView.Size = New System.Drawing.Size(149, 6)
        '
        'mmuControlLearned
        '
        Me.mmuControlLearned.Name = "mmuControlLearned"
        Me.mmuControlLearned.Size = New System.Drawing.Size(152, 22)
        Me.mmuControlLearned.Text = "#"
        '
        'mmuControlWrong
        '
        Me.mmuControlWrong.Name = "mmuControlWrong"
        Me.mmuControlWrong.Size = New System.Drawing.Size(152, 22)
        Me.mmuControlWrong.Text = "#"
        '
        'mmuControlRight
        '
        Me.mmuControlRight.Name = "mmuControlRight"
        Me.mmuControlRight.Size = New System.Drawing.Size(152, 22)
        Me.mmuControlRight.Text = "#"
        '
        'mmuControlSolve
        '
        Me.mmuControlSolve.Name = "mmuControlSolve"
        Me.mmuControlSolve.Size = New System.Drawing.Size(152, 22)
        Me.mmuControlSolve.Text = "#"
        '
        'mmuSepControl2
        '
        Me.mmuSepControl2.Name = "mmuSepControl2"
        Me.mmuSepControl2.Size = New System.Drawing.Size(149, 6)
        '
        'mmuControlLearned2
        '
        Me.mmuControlLearned2.Name = "mmuControlLearned2"
        Me.mmuControlLearned2.Size = New System.Drawing.Size(152, 22)
        Me.mmuControlLearned2.Text = "#"
        '
        'mmuControlWrong2
        '
        Me.mmuControlWrong2.Name = "mmuControlWrong2"
        Me.mmuControlWrong2.Size = New System.Drawing.Size(152, 22)
        Me.mmuControlWrong2.Text = "#"
        '
        'mmuControlRight2
        '
        Me.mmuControlRight2.Name = "mmuControlRight2"
        Me.mmuControlRight2.Size = New System.Drawing.Size(152, 22)
        Me.mmuControlRight2.Text = "#"
        '
        'mmuControlSolve2
        '
        Me.mmuControlSolve2.Name = "mmuControlSolve2"
        Me.mmuControlSolve2.Size = New System.Drawing.Size(152, 22)
        Me.mmuControlSolve2.Text = "#"
        '
        'mmuSepControlAddQ
        '
        Me.mmuSepControlAddQ.Name = "mmuSepControlAddQ"
        Me.mmuSepControlAddQ.Size = New System.Drawing.Size(149, 6)
        '
        'mmuControlAddInfoQ1
        '
        Me.mmuControlAddInfoQ1.Name = "mmuControlAddInfoQ1"
        Me.mmuControlAddInfoQ1.Size = New System.Drawing.Size(152, 22)
        Me.mmuControlAddInfoQ1.Text = "#"
        '
        'mmuControlAddInfoQ2
        '
        Me.mmuControlAddInfoQ2.Name = "mmuControlAddInfoQ2"
        Me.mmuControlAddInfoQ2.Size = New System.Drawing.Size(152, 22)
        Me.mmuControlAddInfoQ2.Text = "#"
        '
        'mmuControlAddSentQ1
        '
        Me.mmuControlAddSentQ1.Name = "mmuControlAddSentQ1"
        Me.mmuControlAddSentQ1.Size = New System.Drawing.Size(152, 22)
        Me.mmuControlAddSentQ1.Text = "#"
        '
        'mmuControlAddSentQ2
        '
        Me.mmuControlAddSentQ2.Name = "mmuControlAddSentQ2"
        Me.mmuControlAddSentQ2.Size = New System.Drawing.Size(152, 22)
        Me.mmuControlAddSentQ2.Text = "#"
        '
        'mmuControlAudioQ1
        '
        Me.mmuControlAudioQ1.Name = "mmuControlAudioQ1"
        Me.mmuControlAudioQ1.Size = New System.Drawing.Size(152, 22)
        Me.mmuControlAudioQ1.Text = "#"
        '
        'mmuControlAudioQ2
        '
        Me.mmuControlAudioQ2.Name = "mmuControlAudioQ2"
        Me.mmuControlAudioQ2.Size = New System.Drawing.Size(152, 22)
        Me.mmuControlAudioQ2.Text = "#"
        '
        'mmuSepControlAddA
        '
        Me.mmuSepControlAddA.Name = "mmuSepControlAddA"
        Me.mmuSepControlAddA.Size = New System.Drawing.Size(149, 6)
        '
        'mmuControlAddInfoA1
        '
        Me.mmuControlAddInfoA1.Name = "mmuControlAddInfoA1"
        Me.mmuControlAddInfoA1.Size = New System.Drawing.Size(152, 22)
        Me.mmuControlAddInfoA1.Text = "#"
        '
        'mmuControlAddInfoA2
        '
        Me.mmuControlAddInfoA2.Name = "mmuControlAddInfoA2"
        Me.mmuControlAddInfoA2.Size = New System.Drawing.Size(152, 22)
        Me.mmuControlAddInfoA2.Text = "#"
        '
        'mmuControlAddSentA1
        '
        Me.mmuControlAddSentA1.Name = "mmuControlAddSentA1"
        Me.mmuControlAddSentA1.Size = New System.Drawing.Size(152, 22)
        Me.mmuControlAddSentA1.Text = "#"
        '
        'mmuControlAddSentA2
        '
        Me.mmuControlAddSentA2.Name = "mmuControlAddSentA2"
        Me.mmuControlAddSentA2.Size = New System.Drawing.Size(152, 22)
        Me.mmuControlAddSentA2.Text = "#"
        '
        'mmuControlAudioA1
        '
        Me.mmuControlAudioA1.Name = "mmuControlAudioA1"
        Me.mmuControlAudioA1.Size = New System.Drawing.Size(152, 22)
        Me.mmuControlAudioA1.Text = "#"
        '
        'mmuControlAudioA2
        '
        Me.mmuControlAudioA2.Name = "mmuControlAudioA2"
        Me.mmuControlAudioA2.Size = New System.Drawing.Size(152, 22)
        Me.mmuControlAudioA2.Text = "#"
        '
        'mmuSepControlRecord
        '
        Me.mmuSepControlRecord.Name = "mmuSepControlRecord"
        Me.mmuSepControlRecord.Size = New System.Drawing.Size(149, 6)
        '
        'mmuControlRecord
        '
        Me.mmuControlRecord.Name = "mmuControlRecord"
        Me.mmuControlRecord.Size = New System.Drawing.Size(152, 22)
        Me.mmuControlRecord.Text = "#"
        '
        'mmuControlReplay
        '
        Me.mmuControlReplay.Name = "mmuControlReplay"
        Me.mmuControlReplay.Size = New System.Drawing.Size(152, 22)
        Me.mmuControlReplay.Text = "#"
        '
        'picBox
        '
        Me.picBox.BackColor = System.Drawing.SystemColors.Window
        Me.picBox.Cursor = System.Windows.Forms.Cursors.Default
        Me.picBox.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.picBox.ForeColor = System.Drawing.SystemColors.WindowText
        Me.picBox.Location = New System.Drawing.Point(16, 287)
        Me.picBox.Name = "picBox"
        Me.picBox.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.picBox.Size = New System.Drawing.Size(200, 158)
        Me.picBox.TabIndex = 5
        Me.picBox.TabStop = False
        '
        'picAvi
        '
        Me.picAvi.BackColor = System.Drawing.SystemColors.Control
        Me.picAvi.Cursor = System.Windows.Forms.Cursors.Default
        Me.picAvi.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.picAvi.ForeColor = System.Drawing.SystemColors.ControlText
        Me.picAvi.Location = New System.Drawing.Point(54, 295)
        Me.picAvi.Name = "picAvi"
        Me.picAvi.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.picAvi.Size = New System.Drawing.Size(24, 24)
        Me.picAvi.TabIndex = 28
        Me.picAvi.TabStop = False
        Me.picAvi.Visible = False
        '
        'picText_1
        '
        Me.picText_1.BackColor = System.Drawing.SystemColors.Window
        Me.picText_1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.picText_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.picText_1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.picText_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.picText_1.Location = New System.Drawing.Point(16, 32)
        Me.picText_1.Name = "picText_1"
        Me.picText_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.picText_1.Size = New System.Drawing.Size(233, 41)
        Me.picText_1.TabIndex = 0
        Me.picText_1.TabStop = False
        Me.picText_1.Visible = False
        '
        'picConnect
        '
        Me.picConnect.BackColor = System.Drawing.SystemColors.Control
        Me.picConnect.Cursor = System.Windows.Forms.Cursors.Default
        Me.picConnect.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.picConnect.ForeColor = System.Drawing.SystemColors.ControlText
        Me.picConnect.Location = New System.Drawing.Point(264, 32)
        Me.picConnect.Name = "picConnect"
        Me.picConnect.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.picConnect.Size = New System.Drawing.Size(121, 41)
        Me.picConnect.TabIndex = 60
        Me.picConnect.TabStop = False
        Me.picConnect.Visible = False
        '
        'picBitmap
        '
        Me.picBitmap.Cursor = System.Windows.Forms.Cursors.Default
        Me.picBitmap.Location = New System.Drawing.Point(84, 295)
        Me.picBitmap.Name = "picBitmap"
        Me.picBitmap.Size = New System.Drawing.Size(24, 24)
        Me.picBitmap.TabIndex = 61
        Me.picBitmap.TabStop = False
        Me.picBitmap.Visible = False
        '
        'tmrHapiError
        '
        Me.tmrHapiError.Interval = 1000
        '
        'picInfo
        '
        Me.picInfo.Location = New System.Drawing.Point(3, 3)
        Me.picInfo.Name = "picInfo"
        Me.picInfo.Size = New System.Drawing.Size(49, 20)
        Me.picInfo.TabIndex = 71
        Me.picInfo.TabStop = False
        '
        'picScreen
        '
        Me.picScreen.BackColor = System.Drawing.Color.Black
        Me.picScreen.Location = New System.Drawing.Point(3, 25)
        Me.picScreen.Name = "picScreen"
        Me.picScreen.Size = New System.Drawing.Size(49, 21)
        Me.picScreen.TabIndex = 70
        Me.picScreen.TabStop = False
        '
        'pnlGame
        '
        Me.pnlGame.Controls.Add(Me.picInfo)
        Me.pnlGame.Controls.Add(Me.picScreen)
        Me.pnlGame.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.pnlGame.Location = New System.Drawing.Point(7, 3)
        Me.pnlGame.Name = "pnlGame"
        Me.pnlGame.Size = New System.Drawing.Size(57, 50)
        Me.pnlGame.TabIndex = 73
        Me.pnlGame.Visible = False
        '
        'uctConnect
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.Controls.Add(Me.picBox)
        Me.Controls.Add(Me.pnlGame)
        Me.Controls.Add(Me.pnlInfo)
        Me.Controls.Add(Me.cmdViewBoth)
        Me.Controls.Add(Me.cmdViewRight)
        Me.Controls.Add(Me.cmdViewLeft)
        Me.Controls.Add(Me.pnlControls)
        Me.Controls.Add(Me.vsbText_1)
        Me.Controls.Add(Me.picAvi)
        Me.Controls.Add(Me.picText_1)
        Me.Controls.Add(Me.picConnect)
        Me.Controls.Add(Me.picBitmap)
        Me.Controls.Add(Me.lblKeyCode_1)
        Me.Controls.Add(Me.rtfDisplay)
        Me.Controls.Add(Me.mnsMain)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Location = New System.Drawing.Point(-1, 33)
        Me.Name = "uctConnect"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Size = New System.Drawing.Size(644, 456)
        Me.pnlInfo.ResumeLayout(False)
        Me.pnlControls.ResumeLayout(False)
        Me.mnsMain.ResumeLayout(False)
        Me.mnsMain.PerformLayout()
        CType(Me.picBox, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picAvi, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picText_1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picConnect, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picBitmap, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picInfo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picScreen, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlGame.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
