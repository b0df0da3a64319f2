<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class uctMemo
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Public WithEvents cmdAddSentA2 As System.Windows.Forms.Button
    Public WithEvents cmdAddSentA1 As System.Windows.Forms.Button
    Public WithEvents cmdAddSentQ1 As System.Windows.Forms.Button
    Public WithEvents cmdAddSentQ2 As System.Windows.Forms.Button
    Public WithEvents cmdAddInfoA2 As System.Windows.Forms.Button
    Public WithEvents cmdAddInfoA1 As System.Windows.Forms.Button
    Public WithEvents cmdAddInfoQ1 As System.Windows.Forms.Button
    Public WithEvents cmdAddInfoQ2 As System.Windows.Forms.Button
    Public ToolTip1 As System.Windows.Forms.ToolTip
    Public WithEvents cmdPlayer_0 As System.Windows.Forms.Button
    Public WithEvents cmdExit_0 As System.Windows.Forms.Button
    Public WithEvents lblPointsGiven As System.Windows.Forms.Label
    Public WithEvents lblPairs As System.Windows.Forms.Label
    Public WithEvents lblName_0 As System.Windows.Forms.Label
    Public WithEvents lblFoundText_0 As System.Windows.Forms.Label
    Public WithEvents lblPointsText_0 As System.Windows.Forms.Label
    Public WithEvents lblFound_0 As System.Windows.Forms.Label
    Public WithEvents lblPoints_0 As System.Windows.Forms.Label
    Public WithEvents pnlPlayer As System.Windows.Forms.Panel
    Public WithEvents picCard As System.Windows.Forms.PictureBox
    Public WithEvents vsbText_0 As System.Windows.Forms.VScrollBar
    Public WithEvents picText_0 As System.Windows.Forms.PictureBox
    Public WithEvents vsbText_1 As System.Windows.Forms.VScrollBar
    Public WithEvents picText_1 As System.Windows.Forms.PictureBox
    Friend WithEvents mnsMain As System.Windows.Forms.MenuStrip
    Friend WithEvents mmuUnit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mmuSettings As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mmuText As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mmuCards As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mmuCancel As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mmuOptions As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mmuTextSize_0 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mmuTextSize_1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mmuTextSize_2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mmuTextSize_3 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mmuTextSize_4 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mmuCardsHatch As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mmuCardsWmf As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mmuControl As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mmuControlAddInfoQ1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mmuControlAddInfoQ2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mmuControlAddSentQ1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mmuControlAddSentQ2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mmuControlAudioQ1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mmuControlAudioQ2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mmuSepControlAddA As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mmuControlAddInfoA1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mmuControlAddInfoA2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mmuControlAddSentA1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mmuControlAddSentA2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mmuControlAudioA1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mmuControlAudioA2 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents cmdAudioQ1 As System.Windows.Forms.Button
    Public WithEvents cmdAudioQ2 As System.Windows.Forms.Button
    Public WithEvents cmdAudioA2 As System.Windows.Forms.Button
    Public WithEvents cmdAudioA1 As System.Windows.Forms.Button
    'Wichtig für den Windows Form-Designer
    'Das Bearbeiten ist mit Hilfe des Windows Form-Designers möglich.
    'Die Bearbeitung mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.cmdAddSentA2 = New System.Windows.Forms.Button
        Me.cmdAddSentA1 = New System.Windows.Forms.Button
        Me.cmdAddSentQ1 = New System.Windows.Forms.Button
        Me.cmdAddSentQ2 = New System.Windows.Forms.Button
        Me.cmdAddInfoA2 = New System.Windows.Forms.Button
        Me.cmdAddInfoA1 = New System.Windows.Forms.Button
        Me.cmdAddInfoQ1 = New System.Windows.Forms.Button
        Me.cmdAddInfoQ2 = New System.Windows.Forms.Button
        Me.pnlPlayer = New System.Windows.Forms.Panel
        Me.cmdPlayer_0 = New System.Windows.Forms.Button
        Me.cmdExit_0 = New System.Windows.Forms.Button
        Me.lblPointsGiven = New System.Windows.Forms.Label
        Me.lblPairs = New System.Windows.Forms.Label
        Me.lblName_0 = New System.Windows.Forms.Label
        Me.lblFoundText_0 = New System.Windows.Forms.Label
        Me.lblPointsText_0 = New System.Windows.Forms.Label
        Me.lblFound_0 = New System.Windows.Forms.Label
        Me.lblPoints_0 = New System.Windows.Forms.Label
        Me.picCard = New System.Windows.Forms.PictureBox
        Me.vsbText_0 = New System.Windows.Forms.VScrollBar
        Me.picText_0 = New System.Windows.Forms.PictureBox
        Me.vsbText_1 = New System.Windows.Forms.VScrollBar
        Me.picText_1 = New System.Windows.Forms.PictureBox
        Me.mnsMain = New System.Windows.Forms.MenuStrip
        Me.mmuUnit = New System.Windows.Forms.ToolStripMenuItem
        Me.mmuCancel = New System.Windows.Forms.ToolStripMenuItem
        Me.mmuSettings = New System.Windows.Forms.ToolStripMenuItem
        Me.mmuOptions = New System.Windows.Forms.ToolStripMenuItem
        Me.mmuText = New System.Windows.Forms.ToolStripMenuItem
        Me.mmuTextSize_0 = New System.Windows.Forms.ToolStripMenuItem
        Me.mmuTextSize_1 = New System.Windows.Forms.ToolStripMenuItem
        Me.mmuTextSize_2 = New System.Windows.Forms.ToolStripMenuItem
        Me.mmuTextSize_3 = New System.Windows.Forms.ToolStripMenuItem
        Me.mmuTextSize_4 = New System.Windows.Forms.ToolStripMenuItem
        Me.mmuCards = New System.Windows.Forms.ToolStripMenuItem
        Me.mmuCardsHatch = New System.Windows.Forms.ToolStripMenuItem
        Me.mmuCardsWmf = New System.Windows.Forms.ToolStripMenuItem
        Me.mmuControl = New System.Windows.Forms.ToolStripMenuItem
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
        Me.cmdAudioQ1 = New System.Windows.Forms.Button
        Me.cmdAudioQ2 = New System.Windows.Forms.Button
        Me.cmdAudioA2 = New System.Windows.Forms.Button
        Me.cmdAudioA1 = New System.Windows.Forms.Button
        Me.pnlPlayer.SuspendLayout()
        CType(Me.picCard, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picText_0, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picText_1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.mnsMain.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmdAddSentA2
        '
        Me.cmdAddSentA2.BackColor = System.Drawing.SystemColors.Control
        Me.cmdAddSentA2.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdAddSentA2.Enabled = False
        Me.cmdAddSentA2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdAddSentA2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdAddSentA2.ImageKey = "(Keine)"
        Me.cmdAddSentA2.Location = New System.Drawing.Point(90, 38)
        Me.cmdAddSentA2.Name = "cmdAddSentA2"
        Me.cmdAddSentA2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdAddSentA2.Size = New System.Drawing.Size(30, 30)
        Me.cmdAddSentA2.TabIndex = 22
        Me.cmdAddSentA2.TabStop = False
        Me.cmdAddSentA2.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.cmdAddSentA2, "Alle Sätze§02315§")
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
        Me.cmdAddSentA1.Location = New System.Drawing.Point(60, 38)
        Me.cmdAddSentA1.Name = "cmdAddSentA1"
        Me.cmdAddSentA1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdAddSentA1.Size = New System.Drawing.Size(30, 30)
        Me.cmdAddSentA1.TabIndex = 20
        Me.cmdAddSentA1.TabStop = False
        Me.cmdAddSentA1.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.cmdAddSentA1, "Nächster Satz§02316§")
        Me.cmdAddSentA1.UseVisualStyleBackColor = False
        '
        'cmdAddSentQ1
        '
        Me.cmdAddSentQ1.BackColor = System.Drawing.SystemColors.Control
        Me.cmdAddSentQ1.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdAddSentQ1.Enabled = False
        Me.cmdAddSentQ1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdAddSentQ1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdAddSentQ1.ImageKey = "(Keine)"
        Me.cmdAddSentQ1.Location = New System.Drawing.Point(30, 38)
        Me.cmdAddSentQ1.Name = "cmdAddSentQ1"
        Me.cmdAddSentQ1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdAddSentQ1.Size = New System.Drawing.Size(30, 30)
        Me.cmdAddSentQ1.TabIndex = 16
        Me.cmdAddSentQ1.TabStop = False
        Me.cmdAddSentQ1.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.cmdAddSentQ1, "Nächster Satz§02317§")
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
        Me.cmdAddSentQ2.Location = New System.Drawing.Point(0, 38)
        Me.cmdAddSentQ2.Name = "cmdAddSentQ2"
        Me.cmdAddSentQ2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdAddSentQ2.Size = New System.Drawing.Size(30, 30)
        Me.cmdAddSentQ2.TabIndex = 18
        Me.cmdAddSentQ2.TabStop = False
        Me.cmdAddSentQ2.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.cmdAddSentQ2, "Alle Sätze§02318§")
        Me.cmdAddSentQ2.UseVisualStyleBackColor = False
        '
        'cmdAddInfoA2
        '
        Me.cmdAddInfoA2.BackColor = System.Drawing.SystemColors.Control
        Me.cmdAddInfoA2.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdAddInfoA2.Enabled = False
        Me.cmdAddInfoA2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdAddInfoA2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdAddInfoA2.ImageKey = "(Keine)"
        Me.cmdAddInfoA2.Location = New System.Drawing.Point(90, 8)
        Me.cmdAddInfoA2.Name = "cmdAddInfoA2"
        Me.cmdAddInfoA2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdAddInfoA2.Size = New System.Drawing.Size(30, 30)
        Me.cmdAddInfoA2.TabIndex = 21
        Me.cmdAddInfoA2.TabStop = False
        Me.cmdAddInfoA2.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.cmdAddInfoA2, "Alle Lernhilfen§02319§")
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
        Me.cmdAddInfoA1.Location = New System.Drawing.Point(60, 8)
        Me.cmdAddInfoA1.Name = "cmdAddInfoA1"
        Me.cmdAddInfoA1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdAddInfoA1.Size = New System.Drawing.Size(30, 30)
        Me.cmdAddInfoA1.TabIndex = 19
        Me.cmdAddInfoA1.TabStop = False
        Me.cmdAddInfoA1.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.cmdAddInfoA1, "Nächste Lernhilfe§02320§")
        Me.cmdAddInfoA1.UseVisualStyleBackColor = False
        '
        'cmdAddInfoQ1
        '
        Me.cmdAddInfoQ1.BackColor = System.Drawing.SystemColors.Control
        Me.cmdAddInfoQ1.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdAddInfoQ1.Enabled = False
        Me.cmdAddInfoQ1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdAddInfoQ1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdAddInfoQ1.ImageKey = "(Keine)"
        Me.cmdAddInfoQ1.Location = New System.Drawing.Point(30, 8)
        Me.cmdAddInfoQ1.Name = "cmdAddInfoQ1"
        Me.cmdAddInfoQ1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdAddInfoQ1.Size = New System.Drawing.Size(30, 30)
        Me.cmdAddInfoQ1.TabIndex = 15
        Me.cmdAddInfoQ1.TabStop = False
        Me.cmdAddInfoQ1.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.cmdAddInfoQ1, "Nächste Lernhilfe§02321§")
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
        Me.cmdAddInfoQ2.Location = New System.Drawing.Point(0, 8)
        Me.cmdAddInfoQ2.Name = "cmdAddInfoQ2"
        Me.cmdAddInfoQ2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdAddInfoQ2.Size = New System.Drawing.Size(30, 30)
        Me.cmdAddInfoQ2.TabIndex = 17
        Me.cmdAddInfoQ2.TabStop = False
        Me.cmdAddInfoQ2.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.cmdAddInfoQ2, "Alle Lernhilfen§02322§")
        Me.cmdAddInfoQ2.UseVisualStyleBackColor = False
        '
        'pnlPlayer
        '
        Me.pnlPlayer.BackColor = System.Drawing.SystemColors.Control
        Me.pnlPlayer.Controls.Add(Me.cmdAudioA2)
        Me.pnlPlayer.Controls.Add(Me.cmdAudioA1)
        Me.pnlPlayer.Controls.Add(Me.cmdAudioQ1)
        Me.pnlPlayer.Controls.Add(Me.cmdAudioQ2)
        Me.pnlPlayer.Controls.Add(Me.cmdAddSentA2)
        Me.pnlPlayer.Controls.Add(Me.cmdAddSentA1)
        Me.pnlPlayer.Controls.Add(Me.cmdAddSentQ1)
        Me.pnlPlayer.Controls.Add(Me.cmdAddSentQ2)
        Me.pnlPlayer.Controls.Add(Me.cmdAddInfoA2)
        Me.pnlPlayer.Controls.Add(Me.cmdAddInfoA1)
        Me.pnlPlayer.Controls.Add(Me.cmdAddInfoQ1)
        Me.pnlPlayer.Controls.Add(Me.cmdAddInfoQ2)
        Me.pnlPlayer.Controls.Add(Me.cmdPlayer_0)
        Me.pnlPlayer.Controls.Add(Me.cmdExit_0)
        Me.pnlPlayer.Controls.Add(Me.lblPointsGiven)
        Me.pnlPlayer.Controls.Add(Me.lblPairs)
        Me.pnlPlayer.Controls.Add(Me.lblName_0)
        Me.pnlPlayer.Controls.Add(Me.lblFoundText_0)
        Me.pnlPlayer.Controls.Add(Me.lblPointsText_0)
        Me.pnlPlayer.Controls.Add(Me.lblFound_0)
        Me.pnlPlayer.Controls.Add(Me.lblPoints_0)
        Me.pnlPlayer.Cursor = System.Windows.Forms.Cursors.Default
        Me.pnlPlayer.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pnlPlayer.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlPlayer.Location = New System.Drawing.Point(8, 32)
        Me.pnlPlayer.Name = "pnlPlayer"
        Me.pnlPlayer.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.pnlPlayer.Size = New System.Drawing.Size(120, 484)
        Me.pnlPlayer.TabIndex = 28
        '
        'cmdPlayer_0
        '
        Me.cmdPlayer_0.BackColor = System.Drawing.SystemColors.Control
        Me.cmdPlayer_0.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdPlayer_0.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdPlayer_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdPlayer_0.Location = New System.Drawing.Point(0, 184)
        Me.cmdPlayer_0.Name = "cmdPlayer_0"
        Me.cmdPlayer_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdPlayer_0.Size = New System.Drawing.Size(120, 29)
        Me.cmdPlayer_0.TabIndex = 14
        Me.cmdPlayer_0.Text = "Spieler &1§02323§"
        Me.cmdPlayer_0.UseVisualStyleBackColor = False
        Me.cmdPlayer_0.Visible = False
        '
        'cmdExit_0
        '
        Me.cmdExit_0.BackColor = System.Drawing.SystemColors.Control
        Me.cmdExit_0.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdExit_0.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdExit_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdExit_0.Location = New System.Drawing.Point(96, 160)
        Me.cmdExit_0.Name = "cmdExit_0"
        Me.cmdExit_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdExit_0.Size = New System.Drawing.Size(25, 17)
        Me.cmdExit_0.TabIndex = 13
        Me.cmdExit_0.Text = "E&xit§02324§"
        Me.cmdExit_0.UseVisualStyleBackColor = False
        Me.cmdExit_0.Visible = False
        '
        'lblPointsGiven
        '
        Me.lblPointsGiven.BackColor = System.Drawing.SystemColors.Window
        Me.lblPointsGiven.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPointsGiven.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPointsGiven.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblPointsGiven.Location = New System.Drawing.Point(0, 120)
        Me.lblPointsGiven.Name = "lblPointsGiven"
        Me.lblPointsGiven.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPointsGiven.Size = New System.Drawing.Size(120, 20)
        Me.lblPointsGiven.TabIndex = 29
        Me.lblPointsGiven.Text = "10 Punkte{{points}}§02325§"
        Me.lblPointsGiven.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.lblPointsGiven.Visible = False
        '
        'lblPairs
        '
        Me.lblPairs.BackColor = System.Drawing.SystemColors.Control
        Me.lblPairs.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPairs.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPairs.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblPairs.Location = New System.Drawing.Point(0, 100)
        Me.lblPairs.Name = "lblPairs"
        Me.lblPairs.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPairs.Size = New System.Drawing.Size(120, 25)
        Me.lblPairs.TabIndex = 35
        Me.lblPairs.Text = "Noch 12 Kartenpaare§02326§"
        '
        'lblName_0
        '
        Me.lblName_0.AutoSize = True
        Me.lblName_0.BackColor = System.Drawing.SystemColors.Control
        Me.lblName_0.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblName_0.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblName_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblName_0.Location = New System.Drawing.Point(0, 160)
        Me.lblName_0.Name = "lblName_0"
        Me.lblName_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblName_0.Size = New System.Drawing.Size(118, 16)
        Me.lblName_0.TabIndex = 34
        Me.lblName_0.Text = "Spieler 1:§02327§"
        '
        'lblFoundText_0
        '
        Me.lblFoundText_0.BackColor = System.Drawing.SystemColors.Control
        Me.lblFoundText_0.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblFoundText_0.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFoundText_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblFoundText_0.Location = New System.Drawing.Point(8, 184)
        Me.lblFoundText_0.Name = "lblFoundText_0"
        Me.lblFoundText_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblFoundText_0.Size = New System.Drawing.Size(80, 17)
        Me.lblFoundText_0.TabIndex = 33
        Me.lblFoundText_0.Text = "Kartenpaare:§02328§"
        '
        'lblPointsText_0
        '
        Me.lblPointsText_0.BackColor = System.Drawing.SystemColors.Control
        Me.lblPointsText_0.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPointsText_0.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPointsText_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblPointsText_0.Location = New System.Drawing.Point(8, 204)
        Me.lblPointsText_0.Name = "lblPointsText_0"
        Me.lblPointsText_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPointsText_0.Size = New System.Drawing.Size(80, 17)
        Me.lblPointsText_0.TabIndex = 32
        Me.lblPointsText_0.Text = "Punktzahl:§02329§"
        '
        'lblFound_0
        '
        Me.lblFound_0.BackColor = System.Drawing.SystemColors.Control
        Me.lblFound_0.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblFound_0.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFound_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblFound_0.Location = New System.Drawing.Point(88, 184)
        Me.lblFound_0.Name = "lblFound_0"
        Me.lblFound_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblFound_0.Size = New System.Drawing.Size(25, 17)
        Me.lblFound_0.TabIndex = 31
        Me.lblFound_0.Text = "0"
        Me.lblFound_0.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblPoints_0
        '
        Me.lblPoints_0.BackColor = System.Drawing.SystemColors.Control
        Me.lblPoints_0.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPoints_0.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPoints_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblPoints_0.Location = New System.Drawing.Point(88, 204)
        Me.lblPoints_0.Name = "lblPoints_0"
        Me.lblPoints_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPoints_0.Size = New System.Drawing.Size(25, 17)
        Me.lblPoints_0.TabIndex = 30
        Me.lblPoints_0.Text = "0"
        Me.lblPoints_0.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'picCard
        '
        Me.picCard.BackColor = System.Drawing.SystemColors.Control
        Me.picCard.Cursor = System.Windows.Forms.Cursors.Default
        Me.picCard.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.picCard.ForeColor = System.Drawing.SystemColors.ControlText
        Me.picCard.Location = New System.Drawing.Point(133, 104)
        Me.picCard.Name = "picCard"
        Me.picCard.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.picCard.Size = New System.Drawing.Size(65, 65)
        Me.picCard.TabIndex = 36
        Me.picCard.TabStop = False
        '
        'vsbText_0
        '
        Me.vsbText_0.Cursor = System.Windows.Forms.Cursors.Default
        Me.vsbText_0.LargeChange = 1
        Me.vsbText_0.Location = New System.Drawing.Point(409, 32)
        Me.vsbText_0.Maximum = 32767
        Me.vsbText_0.Name = "vsbText_0"
        Me.vsbText_0.Size = New System.Drawing.Size(13, 65)
        Me.vsbText_0.TabIndex = 24
        Me.vsbText_0.Visible = False
        '
        'picText_0
        '
        Me.picText_0.BackColor = System.Drawing.SystemColors.Window
        Me.picText_0.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.picText_0.Cursor = System.Windows.Forms.Cursors.Default
        Me.picText_0.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.picText_0.ForeColor = System.Drawing.SystemColors.WindowText
        Me.picText_0.Location = New System.Drawing.Point(133, 32)
        Me.picText_0.Name = "picText_0"
        Me.picText_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.picText_0.Size = New System.Drawing.Size(289, 65)
        Me.picText_0.TabIndex = 23
        Me.picText_0.TabStop = False
        Me.picText_0.Visible = False
        '
        'vsbText_1
        '
        Me.vsbText_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.vsbText_1.LargeChange = 1
        Me.vsbText_1.Location = New System.Drawing.Point(707, 32)
        Me.vsbText_1.Maximum = 32767
        Me.vsbText_1.Name = "vsbText_1"
        Me.vsbText_1.Size = New System.Drawing.Size(13, 65)
        Me.vsbText_1.TabIndex = 26
        Me.vsbText_1.Visible = False
        '
        'picText_1
        '
        Me.picText_1.BackColor = System.Drawing.SystemColors.Window
        Me.picText_1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.picText_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.picText_1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.picText_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.picText_1.Location = New System.Drawing.Point(431, 32)
        Me.picText_1.Name = "picText_1"
        Me.picText_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.picText_1.Size = New System.Drawing.Size(289, 65)
        Me.picText_1.TabIndex = 25
        Me.picText_1.TabStop = False
        Me.picText_1.Visible = False
        '
        'mnsMain
        '
        Me.mnsMain.BackColor = System.Drawing.SystemColors.Control
        Me.mnsMain.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mmuUnit, Me.mmuSettings, Me.mmuText, Me.mmuCards, Me.mmuControl})
        Me.mnsMain.Location = New System.Drawing.Point(0, 0)
        Me.mnsMain.Name = "mnsMain"
        Me.mnsMain.Size = New System.Drawing.Size(734, 24)
        Me.mnsMain.TabIndex = 37
        Me.mnsMain.Text = "MenuStrip1"
        Me.mnsMain.Visible = False
        '
        'mmuUnit
        '
        Me.mmuUnit.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mmuCancel})
        Me.mmuUnit.Name = "mmuUnit"
        Me.mmuUnit.Size = New System.Drawing.Size(98, 20)
        Me.mmuUnit.Text = "Le&ktion§02330§"
        '
        'mmuCancel
        '
        Me.mmuCancel.Name = "mmuCancel"
        Me.mmuCancel.Size = New System.Drawing.Size(172, 22)
        Me.mmuCancel.Text = "&Abbrechen§02331§"
        '
        'mmuSettings
        '
        Me.mmuSettings.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mmuOptions})
        Me.mmuSettings.Name = "mmuSettings"
        Me.mmuSettings.Size = New System.Drawing.Size(130, 20)
        Me.mmuSettings.Text = "Einstellungen§02332§"
        '
        'mmuOptions
        '
        Me.mmuOptions.Name = "mmuOptions"
        Me.mmuOptions.Size = New System.Drawing.Size(164, 22)
        Me.mmuOptions.Text = "&Optionen§02333§"
        '
        'mmuText
        '
        Me.mmuText.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mmuTextSize_0, Me.mmuTextSize_1, Me.mmuTextSize_2, Me.mmuTextSize_3, Me.mmuTextSize_4})
        Me.mmuText.Name = "mmuText"
        Me.mmuText.Size = New System.Drawing.Size(111, 20)
        Me.mmuText.Text = "&Textfelder§02334§"
        '
        'mmuTextSize_0
        '
        Me.mmuTextSize_0.Name = "mmuTextSize_0"
        Me.mmuTextSize_0.Size = New System.Drawing.Size(221, 22)
        Me.mmuTextSize_0.Text = "&Ausblenden§02335§"
        '
        'mmuTextSize_1
        '
        Me.mmuTextSize_1.Name = "mmuTextSize_1"
        Me.mmuTextSize_1.Size = New System.Drawing.Size(221, 22)
        Me.mmuTextSize_1.Text = "&10% des Bildschirms§02336§"
        '
        'mmuTextSize_2
        '
        Me.mmuTextSize_2.Checked = True
        Me.mmuTextSize_2.CheckState = System.Windows.Forms.CheckState.Checked
        Me.mmuTextSize_2.Name = "mmuTextSize_2"
        Me.mmuTextSize_2.Size = New System.Drawing.Size(221, 22)
        Me.mmuTextSize_2.Text = "1&5% des Bildschirms§02337§"
        '
        'mmuTextSize_3
        '
        Me.mmuTextSize_3.Name = "mmuTextSize_3"
        Me.mmuTextSize_3.Size = New System.Drawing.Size(221, 22)
        Me.mmuTextSize_3.Text = "&25% des Bildschirms§02338§"
        '
        'mmuTextSize_4
        '
        Me.mmuTextSize_4.Name = "mmuTextSize_4"
        Me.mmuTextSize_4.Size = New System.Drawing.Size(221, 22)
        Me.mmuTextSize_4.Text = "&40% des Bildschirms§02339§"
        '
        'mmuCards
        '
        Me.mmuCards.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mmuCardsHatch, Me.mmuCardsWmf})
        Me.mmuCards.Name = "mmuCards"
        Me.mmuCards.Size = New System.Drawing.Size(93, 20)
        Me.mmuCards.Text = "Ka&rten§02340§"
        '
        'mmuCardsHatch
        '
        Me.mmuCardsHatch.Checked = True
        Me.mmuCardsHatch.CheckState = System.Windows.Forms.CheckState.Checked
        Me.mmuCardsHatch.Name = "mmuCardsHatch"
        Me.mmuCardsHatch.Size = New System.Drawing.Size(168, 22)
        Me.mmuCardsHatch.Text = "&Schraffiert§02341§"
        '
        'mmuCardsWmf
        '
        Me.mmuCardsWmf.Name = "mmuCardsWmf"
        Me.mmuCardsWmf.Size = New System.Drawing.Size(168, 22)
        Me.mmuCardsWmf.Text = "&Bilder ...§02342§"
        '
        'mmuControl
        '
        Me.mmuControl.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mmuControlAddInfoQ1, Me.mmuControlAddInfoQ2, Me.mmuControlAddSentQ1, Me.mmuControlAddSentQ2, Me.mmuControlAudioQ1, Me.mmuControlAudioQ2, Me.mmuSepControlAddA, Me.mmuControlAddInfoA1, Me.mmuControlAddInfoA2, Me.mmuControlAddSentA1, Me.mmuControlAddSentA2, Me.mmuControlAudioA1, Me.mmuControlAudioA2})
        Me.mmuControl.Name = "mmuControl"
        Me.mmuControl.Size = New System.Drawing.Size(113, 20)
        Me.mmuControl.Text = "Ste&uerung§09740§"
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
        'cmdAudioQ1
        '
        Me.cmdAudioQ1.BackColor = System.Drawing.SystemColors.Control
        Me.cmdAudioQ1.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdAudioQ1.Enabled = False
        Me.cmdAudioQ1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdAudioQ1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdAudioQ1.Location = New System.Drawing.Point(30, 68)
        Me.cmdAudioQ1.Name = "cmdAudioQ1"
        Me.cmdAudioQ1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdAudioQ1.Size = New System.Drawing.Size(30, 30)
        Me.cmdAudioQ1.TabIndex = 36
        Me.cmdAudioQ1.TabStop = False
        Me.cmdAudioQ1.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.cmdAudioQ1, "Letzte Vertonung§09772§")
        Me.cmdAudioQ1.UseVisualStyleBackColor = False
        '
        'cmdAudioQ2
        '
        Me.cmdAudioQ2.BackColor = System.Drawing.SystemColors.Control
        Me.cmdAudioQ2.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdAudioQ2.Enabled = False
        Me.cmdAudioQ2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdAudioQ2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdAudioQ2.Location = New System.Drawing.Point(0, 68)
        Me.cmdAudioQ2.Name = "cmdAudioQ2"
        Me.cmdAudioQ2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdAudioQ2.Size = New System.Drawing.Size(30, 30)
        Me.cmdAudioQ2.TabIndex = 37
        Me.cmdAudioQ2.TabStop = False
        Me.cmdAudioQ2.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.cmdAudioQ2, "Alle Vertonungen§09773§")
        Me.cmdAudioQ2.UseVisualStyleBackColor = False
        '
        'cmdAudioA2
        '
        Me.cmdAudioA2.BackColor = System.Drawing.SystemColors.Control
        Me.cmdAudioA2.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdAudioA2.Enabled = False
        Me.cmdAudioA2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdAudioA2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdAudioA2.Location = New System.Drawing.Point(90, 68)
        Me.cmdAudioA2.Name = "cmdAudioA2"
        Me.cmdAudioA2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdAudioA2.Size = New System.Drawing.Size(30, 30)
        Me.cmdAudioA2.TabIndex = 39
        Me.cmdAudioA2.TabStop = False
        Me.cmdAudioA2.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.cmdAudioA2, "Alle Vertonungen§09774§")
        Me.cmdAudioA2.UseVisualStyleBackColor = False
        '
        'cmdAudioA1
        '
        Me.cmdAudioA1.BackColor = System.Drawing.SystemColors.Control
        Me.cmdAudioA1.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdAudioA1.Enabled = False
        Me.cmdAudioA1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdAudioA1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdAudioA1.Location = New System.Drawing.Point(60, 68)
        Me.cmdAudioA1.Name = "cmdAudioA1"
        Me.cmdAudioA1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdAudioA1.Size = New System.Drawing.Size(30, 30)
        Me.cmdAudioA1.TabIndex = 38
        Me.cmdAudioA1.TabStop = False
        Me.cmdAudioA1.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.cmdAudioA1, "Letzte Vertonung§09775§")
        Me.cmdAudioA1.UseVisualStyleBackColor = False
        '
        'uctMemo
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.Controls.Add(Me.pnlPlayer)
        Me.Controls.Add(Me.picCard)
        Me.Controls.Add(Me.vsbText_0)
        Me.Controls.Add(Me.picText_0)
        Me.Controls.Add(Me.vsbText_1)
        Me.Controls.Add(Me.picText_1)
        Me.Controls.Add(Me.mnsMain)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Location = New System.Drawing.Point(-4, 15)
        Me.Name = "uctMemo"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Size = New System.Drawing.Size(734, 558)
        Me.pnlPlayer.ResumeLayout(False)
        Me.pnlPlayer.PerformLayout()
        CType(Me.picCard, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picText_0, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picText_1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.mnsMain.ResumeLayout(False)
        Me.mnsMain.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
