Partial Class uctTraining
    Inherits System.Windows.Forms.UserControl
    Implements IMediaForm

    'Diese Methode wird vom Windows Form Designer benötigt.
    'Mit dem Windows Form Designer kann diese Methode bearbeitet werden.
    'Verwenden Sie nicht den Code-Editor, um sie zu bearbeiten.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(uctTraining))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.cmdSuperPauseResume = New System.Windows.Forms.Button
        Me.cmdSuperRight = New System.Windows.Forms.Button
        Me.cmdSuperWrong = New System.Windows.Forms.Button
        Me.cmdSuperLearned = New System.Windows.Forms.Button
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
        Me.lblAnswerLines = New System.Windows.Forms.Label
        Me.cmdRecordSmall = New System.Windows.Forms.Button
        Me.cmdAudioQ1 = New System.Windows.Forms.Button
        Me.cmdAudioQ2 = New System.Windows.Forms.Button
        Me.cmdReplaySmall = New System.Windows.Forms.Button
        Me.cmdAudioA2 = New System.Windows.Forms.Button
        Me.cmdAudioA1 = New System.Windows.Forms.Button
        Me.pnlControls = New System.Windows.Forms.Panel
        Me.cmdSolve2 = New System.Windows.Forms.Button
        Me.cmdSolve = New System.Windows.Forms.Button
        Me.cmdRight2 = New System.Windows.Forms.Button
        Me.cmdRight = New System.Windows.Forms.Button
        Me.cmdWrong = New System.Windows.Forms.Button
        Me.cmdWrong2 = New System.Windows.Forms.Button
        Me.cmdLearned = New System.Windows.Forms.Button
        Me.cmdLearned2 = New System.Windows.Forms.Button
        Me.vsbTextMC = New System.Windows.Forms.VScrollBar
        Me.pnlInfo = New System.Windows.Forms.Panel
        Me.cmdExamEval = New System.Windows.Forms.Button
        Me.lblImgInfoCapt_5 = New System.Windows.Forms.Label
        Me.imlInfoCapt = New System.Windows.Forms.ImageList(Me.components)
        Me.lblImgInfoCapt_4 = New System.Windows.Forms.Label
        Me.lblImgInfoCapt_3 = New System.Windows.Forms.Label
        Me.lblImgInfoCapt_2 = New System.Windows.Forms.Label
        Me.lblImgInfoCapt_0 = New System.Windows.Forms.Label
        Me.lblLinInfoVert_5 = New System.Windows.Forms.Label
        Me.lblLinInfoVert_4 = New System.Windows.Forms.Label
        Me.lblLinInfoVert_3 = New System.Windows.Forms.Label
        Me.lblLinInfoVert_2 = New System.Windows.Forms.Label
        Me.lblLinInfoVert_1 = New System.Windows.Forms.Label
        Me.lblLinInfoVert_0 = New System.Windows.Forms.Label
        Me.lblLinInfoHor_5 = New System.Windows.Forms.Label
        Me.lblLinInfoHor_4 = New System.Windows.Forms.Label
        Me.lblLinInfoHor_3 = New System.Windows.Forms.Label
        Me.lblLinInfoHor_2 = New System.Windows.Forms.Label
        Me.lblLinInfoHor_1 = New System.Windows.Forms.Label
        Me.lblLinInfoHor_0 = New System.Windows.Forms.Label
        Me.lblInfoCapt_5 = New System.Windows.Forms.Label
        Me.lblInfoCapt_4 = New System.Windows.Forms.Label
        Me.lblInfoCapt_3 = New System.Windows.Forms.Label
        Me.lblInfoCapt_2 = New System.Windows.Forms.Label
        Me.lblInfoCapt_0 = New System.Windows.Forms.Label
        Me.lblInfoCapt_1 = New System.Windows.Forms.Label
        Me.lblInfo_5 = New System.Windows.Forms.Label
        Me.lblInfo_0 = New System.Windows.Forms.Label
        Me.lblInfo_4 = New System.Windows.Forms.Label
        Me.lblInfo_2 = New System.Windows.Forms.Label
        Me.lblInfo_1 = New System.Windows.Forms.Label
        Me.lblInfo_3 = New System.Windows.Forms.Label
        Me.lblImgInfoCapt_1 = New System.Windows.Forms.Label
        Me.vsbTextAN = New System.Windows.Forms.VScrollBar
        Me.vsbTextQU = New System.Windows.Forms.VScrollBar
        Me.tmrExam = New System.Windows.Forms.Timer(Me.components)
        Me.tmrSuper = New System.Windows.Forms.Timer(Me.components)
        Me.rtfInput = New System.Windows.Forms.RichTextBox
        Me.rtfDisplay = New System.Windows.Forms.RichTextBox
        Me.mnsMain = New System.Windows.Forms.MenuStrip
        Me.mmuUnit = New System.Windows.Forms.ToolStripMenuItem
        Me.mmuCancel = New System.Windows.Forms.ToolStripMenuItem
        Me.mmuSettings = New System.Windows.Forms.ToolStripMenuItem
        Me.mmuOptions = New System.Windows.Forms.ToolStripMenuItem
        Me.mmuSelStyle = New System.Windows.Forms.ToolStripMenuItem
        Me.mmuStyle_0 = New System.Windows.Forms.ToolStripMenuItem
        Me.mmuTut = New System.Windows.Forms.ToolStripMenuItem
        Me.mmuTutRemove = New System.Windows.Forms.ToolStripMenuItem
        Me.mmuControl = New System.Windows.Forms.ToolStripMenuItem
        Me.mmuControlLearned = New System.Windows.Forms.ToolStripMenuItem
        Me.mmuControlWrong = New System.Windows.Forms.ToolStripMenuItem
        Me.mmuControlRight = New System.Windows.Forms.ToolStripMenuItem
        Me.mmuControlSolve = New System.Windows.Forms.ToolStripMenuItem
        Me.mmuSepControlSuper = New System.Windows.Forms.ToolStripSeparator
        Me.mmuControlSuperLearned = New System.Windows.Forms.ToolStripMenuItem
        Me.mmuControlSuperWrong = New System.Windows.Forms.ToolStripMenuItem
        Me.mmuControlSuperRight = New System.Windows.Forms.ToolStripMenuItem
        Me.mmuControlSuperPauseResume = New System.Windows.Forms.ToolStripMenuItem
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
        Me.picHAPIUser = New System.Windows.Forms.PictureBox
        Me.picDrag = New System.Windows.Forms.PictureBox
        Me.picTextMC = New System.Windows.Forms.PictureBox
        Me.picAvi = New System.Windows.Forms.PictureBox
        Me.picTextQU = New System.Windows.Forms.PictureBox
        Me.picSpecialChar = New System.Windows.Forms.PictureBox
        Me.picTextAN = New System.Windows.Forms.PictureBox
        Me.picBitmap = New System.Windows.Forms.PictureBox
        Me.vsbTextTR = New System.Windows.Forms.VScrollBar
        Me.picTextTR = New System.Windows.Forms.PictureBox
        Me.picHAPIGiven = New System.Windows.Forms.PictureBox
        Me.pnlGame = New System.Windows.Forms.Panel
        Me.picInfo = New System.Windows.Forms.PictureBox
        Me.picScreen = New System.Windows.Forms.PictureBox
        Me.pnlControls.SuspendLayout()
        Me.pnlInfo.SuspendLayout()
        Me.mnsMain.SuspendLayout()
        CType(Me.picBox, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picHAPIUser, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picDrag, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picTextMC, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picAvi, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picTextQU, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picSpecialChar, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picTextAN, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picBitmap, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picTextTR, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picHAPIGiven, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlGame.SuspendLayout()
        CType(Me.picInfo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picScreen, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cmdSuperPauseResume
        '
        Me.cmdSuperPauseResume.BackColor = System.Drawing.SystemColors.Control
        Me.cmdSuperPauseResume.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdSuperPauseResume.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSuperPauseResume.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdSuperPauseResume.Location = New System.Drawing.Point(66, 97)
        Me.cmdSuperPauseResume.Name = "cmdSuperPauseResume"
        Me.cmdSuperPauseResume.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdSuperPauseResume.Size = New System.Drawing.Size(71, 31)
        Me.cmdSuperPauseResume.TabIndex = 24
        Me.cmdSuperPauseResume.TabStop = False
        Me.cmdSuperPauseResume.Text = "Anhalten§03477§"
        Me.ToolTip1.SetToolTip(Me.cmdSuperPauseResume, "Mit dieser Schaltfläche können Sie den automatischen Ablauf des Superlearnings bei" & _
                    " Bedarf anhalten / fortsetzen§03478§")
        Me.cmdSuperPauseResume.UseVisualStyleBackColor = False
        Me.cmdSuperPauseResume.Visible = False
        '
        'cmdSuperRight
        '
        Me.cmdSuperRight.BackColor = System.Drawing.SystemColors.Control
        Me.cmdSuperRight.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdSuperRight.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSuperRight.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdSuperRight.Location = New System.Drawing.Point(103, 64)
        Me.cmdSuperRight.Name = "cmdSuperRight"
        Me.cmdSuperRight.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdSuperRight.Size = New System.Drawing.Size(71, 31)
        Me.cmdSuperRight.TabIndex = 25
        Me.cmdSuperRight.TabStop = False
        Me.cmdSuperRight.Text = "&Vor§03479§"
        Me.ToolTip1.SetToolTip(Me.cmdSuperRight, "V+eintrag weitersetzen (Normalfall)§03480§")
        Me.cmdSuperRight.UseVisualStyleBackColor = False
        Me.cmdSuperRight.Visible = False
        '
        'cmdSuperWrong
        '
        Me.cmdSuperWrong.BackColor = System.Drawing.SystemColors.Control
        Me.cmdSuperWrong.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdSuperWrong.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSuperWrong.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdSuperWrong.Location = New System.Drawing.Point(28, 64)
        Me.cmdSuperWrong.Name = "cmdSuperWrong"
        Me.cmdSuperWrong.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdSuperWrong.Size = New System.Drawing.Size(71, 31)
        Me.cmdSuperWrong.TabIndex = 26
        Me.cmdSuperWrong.TabStop = False
        Me.cmdSuperWrong.Text = "&Zurück§03481§"
        Me.ToolTip1.SetToolTip(Me.cmdSuperWrong, "V+eintrag zurücksetzen§03482§")
        Me.cmdSuperWrong.UseVisualStyleBackColor = False
        Me.cmdSuperWrong.Visible = False
        '
        'cmdSuperLearned
        '
        Me.cmdSuperLearned.BackColor = System.Drawing.SystemColors.Control
        Me.cmdSuperLearned.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdSuperLearned.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSuperLearned.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdSuperLearned.Location = New System.Drawing.Point(66, 31)
        Me.cmdSuperLearned.Name = "cmdSuperLearned"
        Me.cmdSuperLearned.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdSuperLearned.Size = New System.Drawing.Size(71, 31)
        Me.cmdSuperLearned.TabIndex = 27
        Me.cmdSuperLearned.TabStop = False
        Me.cmdSuperLearned.Text = "&Trainiert§03483§"
        Me.ToolTip1.SetToolTip(Me.cmdSuperLearned, "V+eintrag in dieser Lektion nicht mehr anzeigen§03484§")
        Me.cmdSuperLearned.UseVisualStyleBackColor = False
        Me.cmdSuperLearned.Visible = False
        '
        'cmdReplayLarge
        '
        Me.cmdReplayLarge.BackColor = System.Drawing.SystemColors.Control
        Me.cmdReplayLarge.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdReplayLarge.Enabled = False
        Me.cmdReplayLarge.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdReplayLarge.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdReplayLarge.Location = New System.Drawing.Point(153, 105)
        Me.cmdReplayLarge.Name = "cmdReplayLarge"
        Me.cmdReplayLarge.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdReplayLarge.Size = New System.Drawing.Size(48, 44)
        Me.cmdReplayLarge.TabIndex = 23
        Me.cmdReplayLarge.TabStop = False
        Me.cmdReplayLarge.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.cmdReplayLarge, "Eigene Aufnahme abspielen§03485§")
        Me.cmdReplayLarge.UseVisualStyleBackColor = False
        '
        'cmdRecordLarge
        '
        Me.cmdRecordLarge.BackColor = System.Drawing.SystemColors.Control
        Me.cmdRecordLarge.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdRecordLarge.Enabled = False
        Me.cmdRecordLarge.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdRecordLarge.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdRecordLarge.Location = New System.Drawing.Point(0, 105)
        Me.cmdRecordLarge.Name = "cmdRecordLarge"
        Me.cmdRecordLarge.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdRecordLarge.Size = New System.Drawing.Size(48, 44)
        Me.cmdRecordLarge.TabIndex = 21
        Me.cmdRecordLarge.TabStop = False
        Me.cmdRecordLarge.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.cmdRecordLarge, "Aufnahme starten§03486§")
        Me.cmdRecordLarge.UseVisualStyleBackColor = False
        '
        'cmdAddSentA2
        '
        Me.cmdAddSentA2.BackColor = System.Drawing.SystemColors.Control
        Me.cmdAddSentA2.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdAddSentA2.Enabled = False
        Me.cmdAddSentA2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdAddSentA2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdAddSentA2.Location = New System.Drawing.Point(171, 31)
        Me.cmdAddSentA2.Name = "cmdAddSentA2"
        Me.cmdAddSentA2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdAddSentA2.Size = New System.Drawing.Size(30, 30)
        Me.cmdAddSentA2.TabIndex = 11
        Me.cmdAddSentA2.TabStop = False
        Me.cmdAddSentA2.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.cmdAddSentA2, "Alle Sätze§03487§")
        Me.cmdAddSentA2.UseVisualStyleBackColor = False
        '
        'cmdAddSentA1
        '
        Me.cmdAddSentA1.BackColor = System.Drawing.SystemColors.Control
        Me.cmdAddSentA1.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdAddSentA1.Enabled = False
        Me.cmdAddSentA1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdAddSentA1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdAddSentA1.Location = New System.Drawing.Point(140, 31)
        Me.cmdAddSentA1.Name = "cmdAddSentA1"
        Me.cmdAddSentA1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdAddSentA1.Size = New System.Drawing.Size(30, 30)
        Me.cmdAddSentA1.TabIndex = 9
        Me.cmdAddSentA1.TabStop = False
        Me.cmdAddSentA1.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.cmdAddSentA1, "Nächster Satz§03488§")
        Me.cmdAddSentA1.UseVisualStyleBackColor = False
        '
        'cmdAddInfoA2
        '
        Me.cmdAddInfoA2.BackColor = System.Drawing.SystemColors.Control
        Me.cmdAddInfoA2.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdAddInfoA2.Enabled = False
        Me.cmdAddInfoA2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdAddInfoA2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdAddInfoA2.Location = New System.Drawing.Point(171, 0)
        Me.cmdAddInfoA2.Name = "cmdAddInfoA2"
        Me.cmdAddInfoA2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdAddInfoA2.Size = New System.Drawing.Size(30, 30)
        Me.cmdAddInfoA2.TabIndex = 10
        Me.cmdAddInfoA2.TabStop = False
        Me.cmdAddInfoA2.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.cmdAddInfoA2, "Alle Lernhilfen§03489§")
        Me.cmdAddInfoA2.UseVisualStyleBackColor = False
        '
        'cmdAddInfoA1
        '
        Me.cmdAddInfoA1.BackColor = System.Drawing.SystemColors.Control
        Me.cmdAddInfoA1.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdAddInfoA1.Enabled = False
        Me.cmdAddInfoA1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdAddInfoA1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdAddInfoA1.Location = New System.Drawing.Point(140, 0)
        Me.cmdAddInfoA1.Name = "cmdAddInfoA1"
        Me.cmdAddInfoA1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdAddInfoA1.Size = New System.Drawing.Size(30, 30)
        Me.cmdAddInfoA1.TabIndex = 8
        Me.cmdAddInfoA1.TabStop = False
        Me.cmdAddInfoA1.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.cmdAddInfoA1, "Nächste Lernhilfe§03490§")
        Me.cmdAddInfoA1.UseVisualStyleBackColor = False
        '
        'cmdAddSentQ1
        '
        Me.cmdAddSentQ1.BackColor = System.Drawing.SystemColors.Control
        Me.cmdAddSentQ1.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdAddSentQ1.Enabled = False
        Me.cmdAddSentQ1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdAddSentQ1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdAddSentQ1.Location = New System.Drawing.Point(31, 31)
        Me.cmdAddSentQ1.Name = "cmdAddSentQ1"
        Me.cmdAddSentQ1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdAddSentQ1.Size = New System.Drawing.Size(30, 30)
        Me.cmdAddSentQ1.TabIndex = 5
        Me.cmdAddSentQ1.TabStop = False
        Me.cmdAddSentQ1.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.cmdAddSentQ1, "Nächster Satz§03491§")
        Me.cmdAddSentQ1.UseVisualStyleBackColor = False
        '
        'cmdAddSentQ2
        '
        Me.cmdAddSentQ2.BackColor = System.Drawing.SystemColors.Control
        Me.cmdAddSentQ2.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdAddSentQ2.Enabled = False
        Me.cmdAddSentQ2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdAddSentQ2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdAddSentQ2.Location = New System.Drawing.Point(0, 31)
        Me.cmdAddSentQ2.Name = "cmdAddSentQ2"
        Me.cmdAddSentQ2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdAddSentQ2.Size = New System.Drawing.Size(30, 30)
        Me.cmdAddSentQ2.TabIndex = 7
        Me.cmdAddSentQ2.TabStop = False
        Me.cmdAddSentQ2.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.cmdAddSentQ2, "Alle Sätze§03492§")
        Me.cmdAddSentQ2.UseVisualStyleBackColor = False
        '
        'cmdAddInfoQ1
        '
        Me.cmdAddInfoQ1.BackColor = System.Drawing.SystemColors.Control
        Me.cmdAddInfoQ1.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdAddInfoQ1.Enabled = False
        Me.cmdAddInfoQ1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdAddInfoQ1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdAddInfoQ1.Location = New System.Drawing.Point(31, 0)
        Me.cmdAddInfoQ1.Name = "cmdAddInfoQ1"
        Me.cmdAddInfoQ1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdAddInfoQ1.Size = New System.Drawing.Size(30, 30)
        Me.cmdAddInfoQ1.TabIndex = 4
        Me.cmdAddInfoQ1.TabStop = False
        Me.cmdAddInfoQ1.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.cmdAddInfoQ1, "Nächste Lernhilfe§03493§")
        Me.cmdAddInfoQ1.UseVisualStyleBackColor = False
        '
        'cmdAddInfoQ2
        '
        Me.cmdAddInfoQ2.BackColor = System.Drawing.SystemColors.Control
        Me.cmdAddInfoQ2.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdAddInfoQ2.Enabled = False
        Me.cmdAddInfoQ2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdAddInfoQ2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdAddInfoQ2.Location = New System.Drawing.Point(0, 0)
        Me.cmdAddInfoQ2.Name = "cmdAddInfoQ2"
        Me.cmdAddInfoQ2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdAddInfoQ2.Size = New System.Drawing.Size(30, 30)
        Me.cmdAddInfoQ2.TabIndex = 6
        Me.cmdAddInfoQ2.TabStop = False
        Me.cmdAddInfoQ2.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.cmdAddInfoQ2, "Alle Lernhilfen§03494§")
        Me.cmdAddInfoQ2.UseVisualStyleBackColor = False
        '
        'lblAnswerLines
        '
        Me.lblAnswerLines.BackColor = System.Drawing.SystemColors.Control
        Me.lblAnswerLines.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblAnswerLines.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAnswerLines.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAnswerLines.Location = New System.Drawing.Point(8, 272)
        Me.lblAnswerLines.Name = "lblAnswerLines"
        Me.lblAnswerLines.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblAnswerLines.Size = New System.Drawing.Size(24, 17)
        Me.lblAnswerLines.TabIndex = 51
        Me.lblAnswerLines.Text = "(2)"
        Me.ToolTip1.SetToolTip(Me.lblAnswerLines, "Anzahl der gesuchten Begriffe§03495§")
        Me.lblAnswerLines.Visible = False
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
        Me.cmdRecordSmall.TabIndex = 20
        Me.cmdRecordSmall.TabStop = False
        Me.cmdRecordSmall.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.cmdRecordSmall, "Aufnahme starten§09776§")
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
        Me.cmdAudioQ1.TabIndex = 12
        Me.cmdAudioQ1.TabStop = False
        Me.cmdAudioQ1.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.cmdAudioQ1, "Letzte Vertonung§09777§")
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
        Me.cmdAudioQ2.TabIndex = 13
        Me.cmdAudioQ2.TabStop = False
        Me.cmdAudioQ2.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.cmdAudioQ2, "Alle Vertonungen§09778§")
        Me.cmdAudioQ2.UseVisualStyleBackColor = False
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
        Me.cmdReplaySmall.TabIndex = 22
        Me.cmdReplaySmall.TabStop = False
        Me.cmdReplaySmall.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.cmdReplaySmall, "Eigene Aufnahme abspielen§09779§")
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
        Me.cmdAudioA2.TabIndex = 15
        Me.cmdAudioA2.TabStop = False
        Me.cmdAudioA2.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.cmdAudioA2, "Alle Vertonungen§09780§")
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
        Me.cmdAudioA1.TabIndex = 14
        Me.cmdAudioA1.TabStop = False
        Me.cmdAudioA1.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.cmdAudioA1, "Letzte Vertonung§09781§")
        Me.cmdAudioA1.UseVisualStyleBackColor = False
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
        Me.pnlControls.Controls.Add(Me.cmdSuperPauseResume)
        Me.pnlControls.Controls.Add(Me.cmdRight)
        Me.pnlControls.Controls.Add(Me.cmdSuperRight)
        Me.pnlControls.Controls.Add(Me.cmdWrong)
        Me.pnlControls.Controls.Add(Me.cmdSuperWrong)
        Me.pnlControls.Controls.Add(Me.cmdWrong2)
        Me.pnlControls.Controls.Add(Me.cmdSuperLearned)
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
        Me.pnlControls.Cursor = System.Windows.Forms.Cursors.Default
        Me.pnlControls.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pnlControls.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlControls.Location = New System.Drawing.Point(216, 295)
        Me.pnlControls.Name = "pnlControls"
        Me.pnlControls.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.pnlControls.Size = New System.Drawing.Size(200, 158)
        Me.pnlControls.TabIndex = 8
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
        Me.cmdSolve2.TabIndex = 16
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
        Me.cmdSolve.Text = "&Lösung§03496§"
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
        Me.cmdRight2.TabIndex = 17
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
        Me.cmdRight.TabIndex = 1
        Me.cmdRight.TabStop = False
        Me.cmdRight.Text = "&Richtig§03497§"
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
        Me.cmdWrong.TabIndex = 2
        Me.cmdWrong.TabStop = False
        Me.cmdWrong.Text = "&Falsch§03498§"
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
        Me.cmdWrong2.TabIndex = 18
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
        Me.cmdLearned.TabIndex = 3
        Me.cmdLearned.TabStop = False
        Me.cmdLearned.Text = "&Trainiert§03499§"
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
        Me.cmdLearned2.TabIndex = 19
        Me.cmdLearned2.TabStop = False
        Me.cmdLearned2.UseVisualStyleBackColor = False
        '
        'vsbTextMC
        '
        Me.vsbTextMC.Cursor = System.Windows.Forms.Cursors.Default
        Me.vsbTextMC.LargeChange = 1
        Me.vsbTextMC.Location = New System.Drawing.Point(612, 216)
        Me.vsbTextMC.Maximum = 32767
        Me.vsbTextMC.Name = "vsbTextMC"
        Me.vsbTextMC.Size = New System.Drawing.Size(13, 40)
        Me.vsbTextMC.TabIndex = 31
        Me.vsbTextMC.Visible = False
        '
        'pnlInfo
        '
        Me.pnlInfo.BackColor = System.Drawing.SystemColors.Control
        Me.pnlInfo.Controls.Add(Me.cmdExamEval)
        Me.pnlInfo.Controls.Add(Me.lblImgInfoCapt_5)
        Me.pnlInfo.Controls.Add(Me.lblImgInfoCapt_4)
        Me.pnlInfo.Controls.Add(Me.lblImgInfoCapt_3)
        Me.pnlInfo.Controls.Add(Me.lblImgInfoCapt_2)
        Me.pnlInfo.Controls.Add(Me.lblImgInfoCapt_0)
        Me.pnlInfo.Controls.Add(Me.lblLinInfoVert_5)
        Me.pnlInfo.Controls.Add(Me.lblLinInfoVert_4)
        Me.pnlInfo.Controls.Add(Me.lblLinInfoVert_3)
        Me.pnlInfo.Controls.Add(Me.lblLinInfoVert_2)
        Me.pnlInfo.Controls.Add(Me.lblLinInfoVert_1)
        Me.pnlInfo.Controls.Add(Me.lblLinInfoVert_0)
        Me.pnlInfo.Controls.Add(Me.lblLinInfoHor_5)
        Me.pnlInfo.Controls.Add(Me.lblLinInfoHor_4)
        Me.pnlInfo.Controls.Add(Me.lblLinInfoHor_3)
        Me.pnlInfo.Controls.Add(Me.lblLinInfoHor_2)
        Me.pnlInfo.Controls.Add(Me.lblLinInfoHor_1)
        Me.pnlInfo.Controls.Add(Me.lblLinInfoHor_0)
        Me.pnlInfo.Controls.Add(Me.lblInfoCapt_5)
        Me.pnlInfo.Controls.Add(Me.lblInfoCapt_4)
        Me.pnlInfo.Controls.Add(Me.lblInfoCapt_3)
        Me.pnlInfo.Controls.Add(Me.lblInfoCapt_2)
        Me.pnlInfo.Controls.Add(Me.lblInfoCapt_0)
        Me.pnlInfo.Controls.Add(Me.lblInfoCapt_1)
        Me.pnlInfo.Controls.Add(Me.lblInfo_5)
        Me.pnlInfo.Controls.Add(Me.lblInfo_0)
        Me.pnlInfo.Controls.Add(Me.lblInfo_4)
        Me.pnlInfo.Controls.Add(Me.lblInfo_2)
        Me.pnlInfo.Controls.Add(Me.lblInfo_1)
        Me.pnlInfo.Controls.Add(Me.lblInfo_3)
        Me.pnlInfo.Controls.Add(Me.lblImgInfoCapt_1)
        Me.pnlInfo.Cursor = System.Windows.Forms.Cursors.Default
        Me.pnlInfo.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pnlInfo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlInfo.Location = New System.Drawing.Point(424, 296)
        Me.pnlInfo.Name = "pnlInfo"
        Me.pnlInfo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.pnlInfo.Size = New System.Drawing.Size(97, 158)
        Me.pnlInfo.TabIndex = 27
        Me.pnlInfo.Visible = False
        '
        'cmdExamEval
        '
        Me.cmdExamEval.BackColor = System.Drawing.SystemColors.Control
        Me.cmdExamEval.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdExamEval.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdExamEval.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdExamEval.Location = New System.Drawing.Point(8, 104)
        Me.cmdExamEval.Name = "cmdExamEval"
        Me.cmdExamEval.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdExamEval.Size = New System.Drawing.Size(81, 25)
        Me.cmdExamEval.TabIndex = 40
        Me.cmdExamEval.TabStop = False
        Me.cmdExamEval.Text = "Auswerten§03500§"
        Me.cmdExamEval.UseVisualStyleBackColor = False
        Me.cmdExamEval.Visible = False
        '
        'lblImgInfoCapt_5
        '
        Me.lblImgInfoCapt_5.ImageList = Me.imlInfoCapt
        Me.lblImgInfoCapt_5.Location = New System.Drawing.Point(8, 99)
        Me.lblImgInfoCapt_5.Name = "lblImgInfoCapt_5"
        Me.lblImgInfoCapt_5.Size = New System.Drawing.Size(16, 20)
        Me.lblImgInfoCapt_5.TabIndex = 75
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
        Me.lblImgInfoCapt_4.TabIndex = 74
        '
        'lblImgInfoCapt_3
        '
        Me.lblImgInfoCapt_3.ImageList = Me.imlInfoCapt
        Me.lblImgInfoCapt_3.Location = New System.Drawing.Point(8, 51)
        Me.lblImgInfoCapt_3.Name = "lblImgInfoCapt_3"
        Me.lblImgInfoCapt_3.Size = New System.Drawing.Size(16, 20)
        Me.lblImgInfoCapt_3.TabIndex = 73
        '
        'lblImgInfoCapt_2
        '
        Me.lblImgInfoCapt_2.ImageList = Me.imlInfoCapt
        Me.lblImgInfoCapt_2.Location = New System.Drawing.Point(8, 27)
        Me.lblImgInfoCapt_2.Name = "lblImgInfoCapt_2"
        Me.lblImgInfoCapt_2.Size = New System.Drawing.Size(16, 20)
        Me.lblImgInfoCapt_2.TabIndex = 72
        '
        'lblImgInfoCapt_0
        '
        Me.lblImgInfoCapt_0.BackColor = System.Drawing.SystemColors.Control
        Me.lblImgInfoCapt_0.ImageKey = "(none)"
        Me.lblImgInfoCapt_0.ImageList = Me.imlInfoCapt
        Me.lblImgInfoCapt_0.Location = New System.Drawing.Point(8, 0)
        Me.lblImgInfoCapt_0.Name = "lblImgInfoCapt_0"
        Me.lblImgInfoCapt_0.Size = New System.Drawing.Size(16, 20)
        Me.lblImgInfoCapt_0.TabIndex = 70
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
        Me.lblLinInfoVert_5.TabIndex = 63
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
        Me.lblLinInfoVert_4.TabIndex = 62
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
        Me.lblLinInfoVert_3.TabIndex = 61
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
        Me.lblLinInfoVert_2.TabIndex = 60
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
        Me.lblLinInfoVert_1.TabIndex = 59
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
        Me.lblLinInfoVert_0.TabIndex = 58
        Me.lblLinInfoVert_0.Visible = False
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
        Me.lblLinInfoHor_5.TabIndex = 57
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
        Me.lblLinInfoHor_4.TabIndex = 56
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
        Me.lblLinInfoHor_3.TabIndex = 55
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
        Me.lblLinInfoHor_2.TabIndex = 54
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
        Me.lblLinInfoHor_1.TabIndex = 53
        Me.lblLinInfoHor_1.Visible = False
        '
        'lblLinInfoHor_0
        '
        Me.lblLinInfoHor_0.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblLinInfoHor_0.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblLinInfoHor_0.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLinInfoHor_0.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblLinInfoHor_0.Location = New System.Drawing.Point(8, 0)
        Me.lblLinInfoHor_0.Name = "lblLinInfoHor_0"
        Me.lblLinInfoHor_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblLinInfoHor_0.Size = New System.Drawing.Size(80, 1)
        Me.lblLinInfoHor_0.TabIndex = 52
        Me.lblLinInfoHor_0.Visible = False
        '
        'lblInfoCapt_5
        '
        Me.lblInfoCapt_5.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblInfoCapt_5.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblInfoCapt_5.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInfoCapt_5.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblInfoCapt_5.Location = New System.Drawing.Point(8, 104)
        Me.lblInfoCapt_5.Name = "lblInfoCapt_5"
        Me.lblInfoCapt_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblInfoCapt_5.Size = New System.Drawing.Size(97, 17)
        Me.lblInfoCapt_5.TabIndex = 47
        Me.lblInfoCapt_5.Visible = False
        '
        'lblInfoCapt_4
        '
        Me.lblInfoCapt_4.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblInfoCapt_4.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblInfoCapt_4.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInfoCapt_4.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblInfoCapt_4.Location = New System.Drawing.Point(8, 80)
        Me.lblInfoCapt_4.Name = "lblInfoCapt_4"
        Me.lblInfoCapt_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblInfoCapt_4.Size = New System.Drawing.Size(97, 17)
        Me.lblInfoCapt_4.TabIndex = 46
        Me.lblInfoCapt_4.Visible = False
        '
        'lblInfoCapt_3
        '
        Me.lblInfoCapt_3.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblInfoCapt_3.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblInfoCapt_3.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInfoCapt_3.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblInfoCapt_3.Location = New System.Drawing.Point(8, 56)
        Me.lblInfoCapt_3.Name = "lblInfoCapt_3"
        Me.lblInfoCapt_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblInfoCapt_3.Size = New System.Drawing.Size(97, 17)
        Me.lblInfoCapt_3.TabIndex = 45
        Me.lblInfoCapt_3.Visible = False
        '
        'lblInfoCapt_2
        '
        Me.lblInfoCapt_2.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblInfoCapt_2.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblInfoCapt_2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInfoCapt_2.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblInfoCapt_2.Location = New System.Drawing.Point(8, 32)
        Me.lblInfoCapt_2.Name = "lblInfoCapt_2"
        Me.lblInfoCapt_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblInfoCapt_2.Size = New System.Drawing.Size(97, 17)
        Me.lblInfoCapt_2.TabIndex = 44
        Me.lblInfoCapt_2.Visible = False
        '
        'lblInfoCapt_0
        '
        Me.lblInfoCapt_0.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblInfoCapt_0.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblInfoCapt_0.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInfoCapt_0.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblInfoCapt_0.Location = New System.Drawing.Point(8, 0)
        Me.lblInfoCapt_0.Name = "lblInfoCapt_0"
        Me.lblInfoCapt_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblInfoCapt_0.Size = New System.Drawing.Size(97, 17)
        Me.lblInfoCapt_0.TabIndex = 43
        Me.lblInfoCapt_0.Visible = False
        '
        'lblInfoCapt_1
        '
        Me.lblInfoCapt_1.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblInfoCapt_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblInfoCapt_1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInfoCapt_1.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblInfoCapt_1.Location = New System.Drawing.Point(8, 8)
        Me.lblInfoCapt_1.Name = "lblInfoCapt_1"
        Me.lblInfoCapt_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblInfoCapt_1.Size = New System.Drawing.Size(97, 17)
        Me.lblInfoCapt_1.TabIndex = 42
        Me.lblInfoCapt_1.Visible = False
        '
        'lblInfo_5
        '
        Me.lblInfo_5.BackColor = System.Drawing.SystemColors.Control
        Me.lblInfo_5.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblInfo_5.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInfo_5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblInfo_5.Location = New System.Drawing.Point(24, 104)
        Me.lblInfo_5.Name = "lblInfo_5"
        Me.lblInfo_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblInfo_5.Size = New System.Drawing.Size(61, 17)
        Me.lblInfo_5.TabIndex = 41
        Me.lblInfo_5.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblInfo_0
        '
        Me.lblInfo_0.BackColor = System.Drawing.SystemColors.Control
        Me.lblInfo_0.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblInfo_0.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInfo_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblInfo_0.Location = New System.Drawing.Point(24, 0)
        Me.lblInfo_0.Name = "lblInfo_0"
        Me.lblInfo_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblInfo_0.Size = New System.Drawing.Size(61, 17)
        Me.lblInfo_0.TabIndex = 39
        Me.lblInfo_0.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.lblInfo_0.Visible = False
        '
        'lblInfo_4
        '
        Me.lblInfo_4.BackColor = System.Drawing.SystemColors.Control
        Me.lblInfo_4.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblInfo_4.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInfo_4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblInfo_4.Location = New System.Drawing.Point(24, 80)
        Me.lblInfo_4.Name = "lblInfo_4"
        Me.lblInfo_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblInfo_4.Size = New System.Drawing.Size(61, 17)
        Me.lblInfo_4.TabIndex = 38
        Me.lblInfo_4.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblInfo_2
        '
        Me.lblInfo_2.BackColor = System.Drawing.SystemColors.Control
        Me.lblInfo_2.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblInfo_2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInfo_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblInfo_2.Location = New System.Drawing.Point(24, 32)
        Me.lblInfo_2.Name = "lblInfo_2"
        Me.lblInfo_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblInfo_2.Size = New System.Drawing.Size(61, 17)
        Me.lblInfo_2.TabIndex = 37
        Me.lblInfo_2.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblInfo_1
        '
        Me.lblInfo_1.BackColor = System.Drawing.SystemColors.Control
        Me.lblInfo_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblInfo_1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInfo_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblInfo_1.Location = New System.Drawing.Point(24, 8)
        Me.lblInfo_1.Name = "lblInfo_1"
        Me.lblInfo_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblInfo_1.Size = New System.Drawing.Size(61, 17)
        Me.lblInfo_1.TabIndex = 36
        Me.lblInfo_1.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblInfo_3
        '
        Me.lblInfo_3.BackColor = System.Drawing.SystemColors.Control
        Me.lblInfo_3.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblInfo_3.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInfo_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblInfo_3.Location = New System.Drawing.Point(24, 56)
        Me.lblInfo_3.Name = "lblInfo_3"
        Me.lblInfo_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblInfo_3.Size = New System.Drawing.Size(61, 17)
        Me.lblInfo_3.TabIndex = 35
        Me.lblInfo_3.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblImgInfoCapt_1
        '
        Me.lblImgInfoCapt_1.ImageList = Me.imlInfoCapt
        Me.lblImgInfoCapt_1.Location = New System.Drawing.Point(8, 3)
        Me.lblImgInfoCapt_1.Name = "lblImgInfoCapt_1"
        Me.lblImgInfoCapt_1.Size = New System.Drawing.Size(16, 20)
        Me.lblImgInfoCapt_1.TabIndex = 71
        '
        'vsbTextAN
        '
        Me.vsbTextAN.Cursor = System.Windows.Forms.Cursors.Default
        Me.vsbTextAN.LargeChange = 1
        Me.vsbTextAN.Location = New System.Drawing.Point(403, 32)
        Me.vsbTextAN.Maximum = 32767
        Me.vsbTextAN.Name = "vsbTextAN"
        Me.vsbTextAN.Size = New System.Drawing.Size(13, 128)
        Me.vsbTextAN.TabIndex = 3
        Me.vsbTextAN.Visible = False
        '
        'vsbTextQU
        '
        Me.vsbTextQU.Cursor = System.Windows.Forms.Cursors.Default
        Me.vsbTextQU.LargeChange = 1
        Me.vsbTextQU.Location = New System.Drawing.Point(195, 32)
        Me.vsbTextQU.Maximum = 32767
        Me.vsbTextQU.Name = "vsbTextQU"
        Me.vsbTextQU.Size = New System.Drawing.Size(13, 128)
        Me.vsbTextQU.TabIndex = 1
        Me.vsbTextQU.Visible = False
        '
        'rtfInput
        '
        Me.rtfInput.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.rtfInput.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rtfInput.HideSelection = False
        Me.rtfInput.Location = New System.Drawing.Point(36, 264)
        Me.rtfInput.Multiline = False
        Me.rtfInput.Name = "rtfInput"
        Me.rtfInput.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.None
        Me.rtfInput.Size = New System.Drawing.Size(469, 25)
        Me.rtfInput.TabIndex = 5
        Me.rtfInput.Text = ""
        '
        'rtfDisplay
        '
        Me.rtfDisplay.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rtfDisplay.Location = New System.Drawing.Point(16, 327)
        Me.rtfDisplay.Name = "rtfDisplay"
        Me.rtfDisplay.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.Vertical
        Me.rtfDisplay.Size = New System.Drawing.Size(24, 24)
        Me.rtfDisplay.TabIndex = 67
        Me.rtfDisplay.Text = ""
        Me.rtfDisplay.Visible = False
        '
        'mnsMain
        '
        Me.mnsMain.BackColor = System.Drawing.SystemColors.Control
        Me.mnsMain.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mmuUnit, Me.mmuSettings, Me.mmuSelStyle, Me.mmuTut, Me.mmuControl})
        Me.mnsMain.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.HorizontalStackWithOverflow
        Me.mnsMain.Location = New System.Drawing.Point(0, 0)
        Me.mnsMain.Name = "mnsMain"
        Me.mnsMain.Size = New System.Drawing.Size(644, 24)
        Me.mnsMain.TabIndex = 68
        Me.mnsMain.Text = "MenuStrip1"
        Me.mnsMain.Visible = False
        '
        'mmuUnit
        '
        Me.mmuUnit.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mmuCancel})
        Me.mmuUnit.Name = "mmuUnit"
        Me.mmuUnit.Size = New System.Drawing.Size(98, 20)
        Me.mmuUnit.Text = "Le&ktion§03501§"
        '
        'mmuCancel
        '
        Me.mmuCancel.Name = "mmuCancel"
        Me.mmuCancel.Size = New System.Drawing.Size(172, 22)
        Me.mmuCancel.Text = "&Abbrechen§03502§"
        '
        'mmuSettings
        '
        Me.mmuSettings.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mmuOptions})
        Me.mmuSettings.Name = "mmuSettings"
        Me.mmuSettings.Size = New System.Drawing.Size(130, 20)
        Me.mmuSettings.Text = "&Einstellungen§03503§"
        '
        'mmuOptions
        '
        Me.mmuOptions.Name = "mmuOptions"
        Me.mmuOptions.Size = New System.Drawing.Size(164, 22)
        Me.mmuOptions.Text = "&Optionen§03504§"
        '
        'mmuSelStyle
        '
        Me.mmuSelStyle.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mmuStyle_0})
        Me.mmuSelStyle.Name = "mmuSelStyle"
        Me.mmuSelStyle.Size = New System.Drawing.Size(108, 20)
        Me.mmuSelStyle.Text = "&Schriftstil§03505§"
        '
        'mmuStyle_0
        '
        Me.mmuStyle_0.Name = "mmuStyle_0"
        Me.mmuStyle_0.Size = New System.Drawing.Size(181, 22)
        Me.mmuStyle_0.Text = "&0 = Standard§03506§"
        '
        'mmuTut
        '
        Me.mmuTut.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mmuTutRemove})
        Me.mmuTut.Name = "mmuTut"
        Me.mmuTut.Size = New System.Drawing.Size(109, 20)
        Me.mmuTut.Text = "&Tutorium§03507§"
        Me.mmuTut.Visible = False
        '
        'mmuTutRemove
        '
        Me.mmuTutRemove.Name = "mmuTutRemove"
        Me.mmuTutRemove.ShortcutKeys = CType((System.Windows.Forms.Keys.Shift Or System.Windows.Forms.Keys.Delete), System.Windows.Forms.Keys)
        Me.mmuTutRemove.Size = New System.Drawing.Size(402, 22)
        Me.mmuTutRemove.Text = "V+eintrag aus Tutorium st&reichen§03508§"
        '
        'mmuControl
        '
        Me.mmuControl.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mmuControlLearned, Me.mmuControlWrong, Me.mmuControlRight, Me.mmuControlSolve, Me.mmuSepControlSuper, Me.mmuControlSuperLearned, Me.mmuControlSuperWrong, Me.mmuControlSuperRight, Me.mmuControlSuperPauseResume, Me.mmuSepControl2, Me.mmuControlLearned2, Me.mmuControlWrong2, Me.mmuControlRight2, Me.mmuControlSolve2, Me.mmuSepControlAddQ, Me.mmuControlAddInfoQ1, Me.mmuControlAddInfoQ2, Me.mmuControlAddSentQ1, Me.mmuControlAddSentQ2, Me.mmuControlAudioQ1, Me.mmuControlAudioQ2, Me.mmuSepControlAddA, Me.mmuControlAddInfoA1, Me.mmuControlAddInfoA2, Me.mmuControlAddSentA1, Me.mmuControlAddSentA2, Me.mmuControlAudioA1, Me.mmuControlAudioA2, Me.mmuSepControlRecord, Me.mmuControlRecord, Me.mmuControlReplay})
        Me.mmuControl.Name = "mmuControl"
        Me.mmuControl.Size = New System.Drawing.Size(113, 20)
        Me.mmuControl.Text = "Ste&uerung§09742§"
        '
        'mmuControlLearned
        '
        Me.mmuControlLearned.Name = "mmuControlLearned"
        Me.mmuControlLearned.Size = New System.Drawing.Size(81, 22)
        Me.mmuControlLearned.Text = "#"
        '
        'mmuControlWrong
        '
        Me.mmuControlWrong.Name = "mmuControlWrong"
        Me.mmuControlWrong.Size = New System.Drawing.Size(81, 22)
        Me.mmuControlWrong.Text = "#"
        '
        'mmuControlRight
        '
        Me.mmuControlRight.Name = "mmuControlRight"
        Me.mmuControlRight.Size = New System.Drawing.Size(81, 22)
        Me.mmuControlRight.Text = "#"
        '
        'mmuControlSolve
        '
        Me.mmuControlSolve.Name = "mmuControlSolve"
        Me.mmuControlSolve.Size = New System.Drawing.Size(81, 22)
        Me.mmuControlSolve.Text = "#"
        '
        'mmuSepControlSuper
        '
        Me.mmuSepControlSuper.Name = "mmuSepControlSuper"
        Me.mmuSepControlSuper.Size = New System.Drawing.Size(78, 6)
        '
        'mmuControlSuperLearned
        '
        Me.mmuControlSuperLearned.Name = "mmuControlSuperLearned"
        Me.mmuControlSuperLearned.Size = New System.Drawing.Size(81, 22)
        Me.mmuControlSuperLearned.Text = "#"
        '
        'mmuControlSuperWrong
        '
        Me.mmuControlSuperWrong.Name = "mmuControlSuperWrong"
        Me.mmuControlSuperWrong.Size = New System.Drawing.Size(81, 22)
        Me.mmuControlSuperWrong.Text = "#"
        '
        'mmuControlSuperRight
        '
        Me.mmuControlSuperRight.Name = "mmuControlSuperRight"
        Me.mmuControlSuperRight.Size = New System.Drawing.Size(81, 22)
        Me.mmuControlSuperRight.Text = "#"
        '
        'mmuControlSuperPauseResume
        '
        Me.mmuControlSuperPauseResume.Name = "mmuControlSuperPauseResume"
        Me.mmuControlSuperPauseResume.Size = New System.Drawing.Size(81, 22)
        Me.mmuControlSuperPauseResume.Text = "#"
        '
        'mmuSepControl2
        '
        Me.mmuSepControl2.Name = "mmuSepControl2"
        Me.mmuSepControl2.Size = New System.Drawing.Size(78, 6)
        '
        'mmuControlLearned2
        '
        Me.mmuControlLearned2.Name = "mmuControlLearned2"
        Me.mmuControlLearned2.Size = New System.Drawing.Size(81, 22)
        Me.mmuControlLearned2.Text = "#"
        '
        'mmuControlWrong2
        '
        Me.mmuControlWrong2.Name = "mmuControlWrong2"
        Me.mmuControlWrong2.Size = New System.Drawing.Size(81, 22)
        Me.mmuControlWrong2.Text = "#"
        '
        'mmuControlRight2
        '
        Me.mmuControlRight2.Name = "mmuControlRight2"
        Me.mmuControlRight2.Size = New System.Drawing.Size(81, 22)
        Me.mmuControlRight2.Text = "#"
        '
        'mmuControlSolve2
        '
        Me.mmuControlSolve2.Name = "mmuControlSolve2"
        Me.mmuControlSolve2.Size = New System.Drawing.Size(81, 22)
        Me.mmuControlSolve2.Text = "#"
        '
        'mmuSepControlAddQ
        '
        Me.mmuSepControlAddQ.Name = "mmuSepControlAddQ"
        Me.mmuSepControlAddQ.Size = New System.Drawing.Size(78, 6)
        '
        'mmuControlAddInfoQ1
        '
        Me.mmuControlAddInfoQ1.Name = "mmuControlAddInfoQ1"
        Me.mmuControlAddInfoQ1.Size = New System.Drawing.Size(81, 22)
        Me.mmuControlAddInfoQ1.Text = "#"
        '
        'mmuControlAddInfoQ2
        '
        Me.mmuControlAddInfoQ2.Name = "mmuControlAddInfoQ2"
        Me.mmuControlAddInfoQ2.Size = New System.Drawing.Size(81, 22)
        Me.mmuControlAddInfoQ2.Text = "#"
        '
        'mmuControlAddSentQ1
        '
        Me.mmuControlAddSentQ1.Name = "mmuControlAddSentQ1"
        Me.mmuControlAddSentQ1.Size = New System.Drawing.Size(81, 22)
        Me.mmuControlAddSentQ1.Text = "#"
        '
        'mmuControlAddSentQ2
        '
        Me.mmuControlAddSentQ2.Name = "mmuControlAddSentQ2"
        Me.mmuControlAddSentQ2.Size = New System.Drawing.Size(81, 22)
        Me.mmuControlAddSentQ2.Text = "#"
        '
        'mmuControlAudioQ1
        '
        Me.mmuControlAudioQ1.Name = "mmuControlAudioQ1"
        Me.mmuControlAudioQ1.Size = New System.Drawing.Size(81, 22)
        Me.mmuControlAudioQ1.Text = "#"
        '
        'mmuControlAudioQ2
        '
        Me.mmuControlAudioQ2.Name = "mmuControlAudioQ2"
        Me.mmuControlAudioQ2.Size = New System.Drawing.Size(81, 22)
        Me.mmuControlAudioQ2.Text = "#"
        '
        'mmuSepControlAddA
        '
        Me.mmuSepControlAddA.Name = "mmuSepControlAddA"
        Me.mmuSepControlAddA.Size = New System.Drawing.Size(78, 6)
        '
        'mmuControlAddInfoA1
        '
        Me.mmuControlAddInfoA1.Name = "mmuControlAddInfoA1"
        Me.mmuControlAddInfoA1.Size = New System.Drawing.Size(81, 22)
        Me.mmuControlAddInfoA1.Text = "#"
        '
        'mmuControlAddInfoA2
        '
        Me.mmuControlAddInfoA2.Name = "mmuControlAddInfoA2"
        Me.mmuControlAddInfoA2.ShortcutKeyDisplayString = ""
        Me.mmuControlAddInfoA2.Size = New System.Drawing.Size(81, 22)
        Me.mmuControlAddInfoA2.Text = "#"
        '
        'mmuControlAddSentA1
        '
        Me.mmuControlAddSentA1.Name = "mmuControlAddSentA1"
        Me.mmuControlAddSentA1.Size = New System.Drawing.Size(81, 22)
        Me.mmuControlAddSentA1.Text = "#"
        '
        'mmuControlAddSentA2
        '
        Me.mmuControlAddSentA2.Name = "mmuControlAddSentA2"
        Me.mmuControlAddSentA2.Size = New System.Drawing.Size(81, 22)
        Me.mmuControlAddSentA2.Text = "#"
        '
        'mmuControlAudioA1
        '
        Me.mmuControlAudioA1.Name = "mmuControlAudioA1"
        Me.mmuControlAudioA1.Size = New System.Drawing.Size(81, 22)
        Me.mmuControlAudioA1.Text = "#"
        '
        'mmuControlAudioA2
        '
        Me.mmuControlAudioA2.Name = "mmuControlAudioA2"
        Me.mmuControlAudioA2.Size = New System.Drawing.Size(81, 22)
        Me.mmuControlAudioA2.Text = "#"
        '
        'mmuSepControlRecord
        '
        Me.mmuSepControlRecord.Name = "mmuSepControlRecord"
        Me.mmuSepControlRecord.Size = New System.Drawing.Size(78, 6)
        '
        'mmuControlRecord
        '
        Me.mmuControlRecord.Name = "mmuControlRecord"
        Me.mmuControlRecord.Size = New System.Drawing.Size(81, 22)
        Me.mmuControlRecord.Text = "#"
        '
        'mmuControlReplay
        '
        Me.mmuControlReplay.Name = "mmuControlReplay"
        Me.mmuControlReplay.Size = New System.Drawing.Size(81, 22)
        Me.mmuControlReplay.Text = "#"
        '
        'picBox
        '
        Me.picBox.BackColor = System.Drawing.SystemColors.Window
        Me.picBox.Cursor = System.Windows.Forms.Cursors.Default
        Me.picBox.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.picBox.ForeColor = System.Drawing.SystemColors.WindowText
        Me.picBox.Location = New System.Drawing.Point(8, 296)
        Me.picBox.Name = "picBox"
        Me.picBox.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.picBox.Size = New System.Drawing.Size(200, 158)
        Me.picBox.TabIndex = 7
        Me.picBox.TabStop = False
        '
        'picHAPIUser
        '
        Me.picHAPIUser.BackColor = System.Drawing.SystemColors.Window
        Me.picHAPIUser.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.picHAPIUser.Cursor = System.Windows.Forms.Cursors.Default
        Me.picHAPIUser.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.picHAPIUser.ForeColor = System.Drawing.SystemColors.WindowText
        Me.picHAPIUser.Location = New System.Drawing.Point(8, 216)
        Me.picHAPIUser.Name = "picHAPIUser"
        Me.picHAPIUser.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.picHAPIUser.Size = New System.Drawing.Size(617, 40)
        Me.picHAPIUser.TabIndex = 4
        Me.picHAPIUser.TabStop = False
        '
        'picDrag
        '
        Me.picDrag.BackColor = System.Drawing.SystemColors.Window
        Me.picDrag.Cursor = System.Windows.Forms.Cursors.Default
        Me.picDrag.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.picDrag.ForeColor = System.Drawing.SystemColors.WindowText
        Me.picDrag.Location = New System.Drawing.Point(16, 304)
        Me.picDrag.Name = "picDrag"
        Me.picDrag.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.picDrag.Size = New System.Drawing.Size(145, 17)
        Me.picDrag.TabIndex = 34
        Me.picDrag.TabStop = False
        Me.picDrag.Visible = False
        '
        'picTextMC
        '
        Me.picTextMC.BackColor = System.Drawing.SystemColors.Window
        Me.picTextMC.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.picTextMC.Cursor = System.Windows.Forms.Cursors.Default
        Me.picTextMC.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.picTextMC.ForeColor = System.Drawing.SystemColors.WindowText
        Me.picTextMC.Location = New System.Drawing.Point(8, 216)
        Me.picTextMC.Name = "picTextMC"
        Me.picTextMC.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.picTextMC.Size = New System.Drawing.Size(617, 40)
        Me.picTextMC.TabIndex = 32
        Me.picTextMC.TabStop = False
        '
        'picAvi
        '
        Me.picAvi.BackColor = System.Drawing.SystemColors.Control
        Me.picAvi.Cursor = System.Windows.Forms.Cursors.Default
        Me.picAvi.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.picAvi.ForeColor = System.Drawing.SystemColors.ControlText
        Me.picAvi.Location = New System.Drawing.Point(46, 327)
        Me.picAvi.Name = "picAvi"
        Me.picAvi.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.picAvi.Size = New System.Drawing.Size(24, 24)
        Me.picAvi.TabIndex = 29
        Me.picAvi.TabStop = False
        Me.picAvi.Visible = False
        '
        'picTextQU
        '
        Me.picTextQU.BackColor = System.Drawing.SystemColors.Window
        Me.picTextQU.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.picTextQU.Cursor = System.Windows.Forms.Cursors.Default
        Me.picTextQU.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.picTextQU.ForeColor = System.Drawing.SystemColors.WindowText
        Me.picTextQU.Location = New System.Drawing.Point(8, 32)
        Me.picTextQU.Name = "picTextQU"
        Me.picTextQU.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.picTextQU.Size = New System.Drawing.Size(200, 128)
        Me.picTextQU.TabIndex = 0
        Me.picTextQU.TabStop = False
        '
        'picSpecialChar
        '
        Me.picSpecialChar.BackColor = System.Drawing.SystemColors.Window
        Me.picSpecialChar.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.picSpecialChar.Cursor = System.Windows.Forms.Cursors.Default
        Me.picSpecialChar.Font = New System.Drawing.Font("Arial", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.picSpecialChar.ForeColor = System.Drawing.SystemColors.WindowText
        Me.picSpecialChar.Location = New System.Drawing.Point(512, 264)
        Me.picSpecialChar.Name = "picSpecialChar"
        Me.picSpecialChar.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.picSpecialChar.Size = New System.Drawing.Size(113, 25)
        Me.picSpecialChar.TabIndex = 6
        Me.picSpecialChar.TabStop = False
        '
        'picTextAN
        '
        Me.picTextAN.BackColor = System.Drawing.SystemColors.Window
        Me.picTextAN.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.picTextAN.Cursor = System.Windows.Forms.Cursors.Default
        Me.picTextAN.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.picTextAN.ForeColor = System.Drawing.SystemColors.WindowText
        Me.picTextAN.Location = New System.Drawing.Point(216, 32)
        Me.picTextAN.Name = "picTextAN"
        Me.picTextAN.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.picTextAN.Size = New System.Drawing.Size(200, 128)
        Me.picTextAN.TabIndex = 2
        Me.picTextAN.TabStop = False
        '
        'picBitmap
        '
        Me.picBitmap.Cursor = System.Windows.Forms.Cursors.Default
        Me.picBitmap.Location = New System.Drawing.Point(76, 328)
        Me.picBitmap.Name = "picBitmap"
        Me.picBitmap.Size = New System.Drawing.Size(24, 24)
        Me.picBitmap.TabIndex = 66
        Me.picBitmap.TabStop = False
        Me.picBitmap.Visible = False
        '
        'vsbTextTR
        '
        Me.vsbTextTR.Cursor = System.Windows.Forms.Cursors.Default
        Me.vsbTextTR.LargeChange = 1
        Me.vsbTextTR.Location = New System.Drawing.Point(611, 32)
        Me.vsbTextTR.Maximum = 32767
        Me.vsbTextTR.Name = "vsbTextTR"
        Me.vsbTextTR.Size = New System.Drawing.Size(13, 128)
        Me.vsbTextTR.TabIndex = 70
        Me.vsbTextTR.Visible = False
        '
        'picTextTR
        '
        Me.picTextTR.BackColor = System.Drawing.SystemColors.Window
        Me.picTextTR.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.picTextTR.Cursor = System.Windows.Forms.Cursors.Default
        Me.picTextTR.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.picTextTR.ForeColor = System.Drawing.SystemColors.WindowText
        Me.picTextTR.Location = New System.Drawing.Point(424, 32)
        Me.picTextTR.Name = "picTextTR"
        Me.picTextTR.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.picTextTR.Size = New System.Drawing.Size(200, 128)
        Me.picTextTR.TabIndex = 69
        Me.picTextTR.TabStop = False
        '
        'picHAPIGiven
        '
        Me.picHAPIGiven.BackColor = System.Drawing.SystemColors.Window
        Me.picHAPIGiven.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.picHAPIGiven.Cursor = System.Windows.Forms.Cursors.Default
        Me.picHAPIGiven.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.picHAPIGiven.ForeColor = System.Drawing.SystemColors.WindowText
        Me.picHAPIGiven.Location = New System.Drawing.Point(8, 168)
        Me.picHAPIGiven.Name = "picHAPIGiven"
        Me.picHAPIGiven.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.picHAPIGiven.Size = New System.Drawing.Size(617, 40)
        Me.picHAPIGiven.TabIndex = 71
        Me.picHAPIGiven.TabStop = False
        '
        'pnlGame
        '
        Me.pnlGame.Controls.Add(Me.picInfo)
        Me.pnlGame.Controls.Add(Me.picScreen)
        Me.pnlGame.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.pnlGame.Location = New System.Drawing.Point(3, 3)
        Me.pnlGame.Name = "pnlGame"
        Me.pnlGame.Size = New System.Drawing.Size(57, 50)
        Me.pnlGame.TabIndex = 74
        Me.pnlGame.Visible = False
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
        'uctTraining
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.Controls.Add(Me.picBox)
        Me.Controls.Add(Me.pnlGame)
        Me.Controls.Add(Me.picHAPIGiven)
        Me.Controls.Add(Me.vsbTextTR)
        Me.Controls.Add(Me.picTextTR)
        Me.Controls.Add(Me.rtfInput)
        Me.Controls.Add(Me.picHAPIUser)
        Me.Controls.Add(Me.pnlControls)
        Me.Controls.Add(Me.picDrag)
        Me.Controls.Add(Me.vsbTextMC)
        Me.Controls.Add(Me.picTextMC)
        Me.Controls.Add(Me.picAvi)
        Me.Controls.Add(Me.pnlInfo)
        Me.Controls.Add(Me.vsbTextAN)
        Me.Controls.Add(Me.vsbTextQU)
        Me.Controls.Add(Me.picTextQU)
        Me.Controls.Add(Me.picSpecialChar)
        Me.Controls.Add(Me.picTextAN)
        Me.Controls.Add(Me.lblAnswerLines)
        Me.Controls.Add(Me.picBitmap)
        Me.Controls.Add(Me.rtfDisplay)
        Me.Controls.Add(Me.mnsMain)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Location = New System.Drawing.Point(3, 40)
        Me.Name = "uctTraining"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Size = New System.Drawing.Size(644, 456)
        Me.pnlControls.ResumeLayout(False)
        Me.pnlInfo.ResumeLayout(False)
        Me.mnsMain.ResumeLayout(False)
        Me.mnsMain.PerformLayout()
        CType(Me.picBox, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picHAPIUser, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picDrag, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picTextMC, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picAvi, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picTextQU, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picSpecialChar, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picTextAN, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picBitmap, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picTextTR, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picHAPIGiven, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlGame.ResumeLayout(False)
        CType(Me.picInfo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picScreen, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
