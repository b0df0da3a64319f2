<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class uctTutUnit
    Inherits System.Windows.Forms.UserControl

    'UserControl überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    Public WithEvents cmdCheat As System.Windows.Forms.Button
    Public WithEvents lblCalendar As System.Windows.Forms.Label
    Public WithEvents lblDone As System.Windows.Forms.Label
    Public ToolTip1 As System.Windows.Forms.ToolTip
    Public WithEvents lblProgress As System.Windows.Forms.Label
    Public WithEvents picChapDir As System.Windows.Forms.PictureBox
    Public WithEvents vsbChapDir As System.Windows.Forms.VScrollBar
    Public WithEvents lblDoToday As System.Windows.Forms.Label
    Public WithEvents lblDoNext As System.Windows.Forms.Label
    Public WithEvents lblDoTodayCapt As System.Windows.Forms.Label
    Public WithEvents lblDoNextCapt As System.Windows.Forms.Label
    Public WithEvents pnlTarget As System.Windows.Forms.Panel
    Public WithEvents picStatus As System.Windows.Forms.PictureBox
    Public WithEvents cmdSkip As System.Windows.Forms.Button
    Public WithEvents cmdChangeTut As System.Windows.Forms.Button
    Public WithEvents cmdTutor As System.Windows.Forms.Button
    Public WithEvents cmdChapDir As System.Windows.Forms.Button
    Public WithEvents cmdCrit As System.Windows.Forms.Button
    Public WithEvents lblNextUnit As System.Windows.Forms.Label
    Friend WithEvents pnlTutUnit As System.Windows.Forms.Panel
    Public WithEvents cmdShowProgress As System.Windows.Forms.Button
    Public WithEvents lblSel As System.Windows.Forms.Label
    Public WithEvents lblSelUnit As System.Windows.Forms.Label
    Public WithEvents txtSel As System.Windows.Forms.TextBox
    Public WithEvents cmdTutUnitOpt As System.Windows.Forms.Button
    Public WithEvents picBox As System.Windows.Forms.PictureBox
    Public WithEvents txtNewVocs As System.Windows.Forms.TextBox
    Public WithEvents lblNewVocsUnit As System.Windows.Forms.Label
    Public WithEvents lblNewVocs As System.Windows.Forms.Label
    Friend WithEvents pnlLeitner As System.Windows.Forms.Panel
    Public WithEvents txtRepeatVocs As System.Windows.Forms.TextBox
    Public WithEvents lblRepeatVocsUnit As System.Windows.Forms.Label
    Public WithEvents lblRepeatVocs As System.Windows.Forms.Label
    Friend WithEvents pnlUnitSize As System.Windows.Forms.Panel

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.cmdChangeTut = New System.Windows.Forms.Button()
        Me.cmdShowProgress = New System.Windows.Forms.Button()
        Me.cmdTutUnitOpt = New System.Windows.Forms.Button()
        Me.cmdCheat = New System.Windows.Forms.Button()
        Me.lblCalendar = New System.Windows.Forms.Label()
        Me.lblDone = New System.Windows.Forms.Label()
        Me.lblProgress = New System.Windows.Forms.Label()
        Me.vsbChapDir = New System.Windows.Forms.VScrollBar()
        Me.pnlTarget = New System.Windows.Forms.Panel()
        Me.lblDoToday = New System.Windows.Forms.Label()
        Me.lblDoNext = New System.Windows.Forms.Label()
        Me.lblDoTodayCapt = New System.Windows.Forms.Label()
        Me.lblDoNextCapt = New System.Windows.Forms.Label()
        Me.picStatus = New System.Windows.Forms.PictureBox()
        Me.picChapDir = New System.Windows.Forms.PictureBox()
        Me.cmdSkip = New System.Windows.Forms.Button()
        Me.cmdTutor = New System.Windows.Forms.Button()
        Me.cmdChapDir = New System.Windows.Forms.Button()
        Me.cmdCrit = New System.Windows.Forms.Button()
        Me.lblNextUnit = New System.Windows.Forms.Label()
        Me.pnlTutUnit = New System.Windows.Forms.Panel()
        Me.picBox = New System.Windows.Forms.PictureBox()
        Me.pnlLeitner = New System.Windows.Forms.Panel()
        Me.txtRepeatVocs = New System.Windows.Forms.TextBox()
        Me.txtNewVocs = New System.Windows.Forms.TextBox()
        Me.lblNewVocs = New System.Windows.Forms.Label()
        Me.lblNewVocsUnit = New System.Windows.Forms.Label()
        Me.lblRepeatVocsUnit = New System.Windows.Forms.Label()
        Me.lblRepeatVocs = New System.Windows.Forms.Label()
        Me.pnlUnitSize = New System.Windows.Forms.Panel()
        Me.txtSel = New System.Windows.Forms.TextBox()
        Me.lblSel = New System.Windows.Forms.Label()
        Me.lblSelUnit = New System.Windows.Forms.Label()
        Me.pnlTarget.SuspendLayout()
        CType(Me.picStatus, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picChapDir, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlTutUnit.SuspendLayout()
        CType(Me.picBox, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlLeitner.SuspendLayout()
        Me.pnlUnitSize.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmdChangeTut
        '
        Me.cmdChangeTut.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdChangeTut.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdChangeTut.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdChangeTut.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdChangeTut.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdChangeTut.Location = New System.Drawing.Point(328, 600)
        Me.cmdChangeTut.Name = "cmdChangeTut"
        Me.cmdChangeTut.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdChangeTut.Size = New System.Drawing.Size(152, 24)
        Me.cmdChangeTut.TabIndex = 10
        Me.cmdChangeTut.Text = "Tutor / Zeitplan ...§03793§"
        Me.ToolTip1.SetToolTip(Me.cmdChangeTut, "Zeitplanung und Einstellungen zum Tutor ändern§03794§")
        Me.cmdChangeTut.UseVisualStyleBackColor = False
        '
        'cmdShowProgress
        '
        Me.cmdShowProgress.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdShowProgress.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdShowProgress.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdShowProgress.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdShowProgress.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdShowProgress.Location = New System.Drawing.Point(16, 600)
        Me.cmdShowProgress.Name = "cmdShowProgress"
        Me.cmdShowProgress.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdShowProgress.Size = New System.Drawing.Size(112, 24)
        Me.cmdShowProgress.TabIndex = 8
        Me.cmdShowProgress.Text = "Fortschritt ...§03795§"
        Me.ToolTip1.SetToolTip(Me.cmdShowProgress, "Fortschritt im Tutorsystem anzeigen§03796§")
        Me.cmdShowProgress.UseVisualStyleBackColor = False
        Me.cmdShowProgress.Visible = False
        '
        'cmdTutUnitOpt
        '
        Me.cmdTutUnitOpt.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdTutUnitOpt.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdTutUnitOpt.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdTutUnitOpt.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdTutUnitOpt.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdTutUnitOpt.Location = New System.Drawing.Point(152, 600)
        Me.cmdTutUnitOpt.Name = "cmdTutUnitOpt"
        Me.cmdTutUnitOpt.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdTutUnitOpt.Size = New System.Drawing.Size(168, 24)
        Me.cmdTutUnitOpt.TabIndex = 9
        Me.cmdTutUnitOpt.Text = "Anzeige / Auswahl ...§03797§"
        Me.ToolTip1.SetToolTip(Me.cmdTutUnitOpt, "Anzeige-Einstellungen für die Registerkarte 'Tutor'; V+auswahl für die Tutoriumslektion§08420§")
        Me.cmdTutUnitOpt.UseVisualStyleBackColor = False
        Me.cmdTutUnitOpt.Visible = False
        '
        'cmdCheat
        '
        Me.cmdCheat.BackColor = System.Drawing.SystemColors.Control
        Me.cmdCheat.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCheat.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCheat.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdCheat.Location = New System.Drawing.Point(488, 8)
        Me.cmdCheat.Name = "cmdCheat"
        Me.cmdCheat.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdCheat.Size = New System.Drawing.Size(176, 25)
        Me.cmdCheat.TabIndex = 3
        Me.cmdCheat.Text = "Abfrage überspringen§03799§"
        Me.cmdCheat.UseVisualStyleBackColor = False
        Me.cmdCheat.Visible = False
        '
        'lblCalendar
        '
        Me.lblCalendar.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblCalendar.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblCalendar.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblCalendar.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCalendar.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblCalendar.Location = New System.Drawing.Point(16, 52)
        Me.lblCalendar.Name = "lblCalendar"
        Me.lblCalendar.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblCalendar.Size = New System.Drawing.Size(408, 32)
        Me.lblCalendar.TabIndex = 1
        Me.lblCalendar.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblDone
        '
        Me.lblDone.BackColor = System.Drawing.SystemColors.Window
        Me.lblDone.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblDone.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblDone.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDone.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblDone.Location = New System.Drawing.Point(560, 72)
        Me.lblDone.Name = "lblDone"
        Me.lblDone.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblDone.Size = New System.Drawing.Size(64, 19)
        Me.lblDone.TabIndex = 5
        Me.lblDone.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblProgress
        '
        Me.lblProgress.AutoSize = True
        Me.lblProgress.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblProgress.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblProgress.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblProgress.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblProgress.Location = New System.Drawing.Point(432, 72)
        Me.lblProgress.Name = "lblProgress"
        Me.lblProgress.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblProgress.Size = New System.Drawing.Size(134, 14)
        Me.lblProgress.TabIndex = 4
        Me.lblProgress.Text = "Bisher bearbeitet:§03800§"
        '
        'vsbChapDir
        '
        Me.vsbChapDir.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.vsbChapDir.Cursor = System.Windows.Forms.Cursors.Default
        Me.vsbChapDir.LargeChange = 1
        Me.vsbChapDir.Location = New System.Drawing.Point(624, 424)
        Me.vsbChapDir.Maximum = 1
        Me.vsbChapDir.Minimum = 1
        Me.vsbChapDir.Name = "vsbChapDir"
        Me.vsbChapDir.Size = New System.Drawing.Size(14, 144)
        Me.vsbChapDir.TabIndex = 7
        Me.vsbChapDir.TabStop = True
        Me.vsbChapDir.Value = 1
        Me.vsbChapDir.Visible = False
        '
        'pnlTarget
        '
        Me.pnlTarget.BackColor = System.Drawing.SystemColors.Highlight
        Me.pnlTarget.Controls.Add(Me.lblDoToday)
        Me.pnlTarget.Controls.Add(Me.lblDoNext)
        Me.pnlTarget.Controls.Add(Me.lblDoTodayCapt)
        Me.pnlTarget.Controls.Add(Me.lblDoNextCapt)
        Me.pnlTarget.Cursor = System.Windows.Forms.Cursors.Default
        Me.pnlTarget.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pnlTarget.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.pnlTarget.Location = New System.Drawing.Point(432, 96)
        Me.pnlTarget.Name = "pnlTarget"
        Me.pnlTarget.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.pnlTarget.Size = New System.Drawing.Size(200, 48)
        Me.pnlTarget.TabIndex = 6
        Me.pnlTarget.Visible = False
        '
        'lblDoToday
        '
        Me.lblDoToday.BackColor = System.Drawing.SystemColors.Window
        Me.lblDoToday.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblDoToday.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblDoToday.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDoToday.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblDoToday.Location = New System.Drawing.Point(128, 0)
        Me.lblDoToday.Name = "lblDoToday"
        Me.lblDoToday.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblDoToday.Size = New System.Drawing.Size(64, 19)
        Me.lblDoToday.TabIndex = 1
        Me.lblDoToday.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblDoNext
        '
        Me.lblDoNext.BackColor = System.Drawing.SystemColors.Window
        Me.lblDoNext.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblDoNext.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblDoNext.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDoNext.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblDoNext.Location = New System.Drawing.Point(128, 24)
        Me.lblDoNext.Name = "lblDoNext"
        Me.lblDoNext.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblDoNext.Size = New System.Drawing.Size(64, 19)
        Me.lblDoNext.TabIndex = 3
        Me.lblDoNext.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblDoTodayCapt
        '
        Me.lblDoTodayCapt.AutoSize = True
        Me.lblDoTodayCapt.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblDoTodayCapt.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblDoTodayCapt.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDoTodayCapt.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblDoTodayCapt.Location = New System.Drawing.Point(0, 0)
        Me.lblDoTodayCapt.Name = "lblDoTodayCapt"
        Me.lblDoTodayCapt.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblDoTodayCapt.Size = New System.Drawing.Size(116, 14)
        Me.lblDoTodayCapt.TabIndex = 0
        Me.lblDoTodayCapt.Text = "Soll für heute:§03801§"
        '
        'lblDoNextCapt
        '
        Me.lblDoNextCapt.AutoSize = True
        Me.lblDoNextCapt.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblDoNextCapt.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblDoNextCapt.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDoNextCapt.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblDoNextCapt.Location = New System.Drawing.Point(0, 24)
        Me.lblDoNextCapt.Name = "lblDoNextCapt"
        Me.lblDoNextCapt.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblDoNextCapt.Size = New System.Drawing.Size(153, 14)
        Me.lblDoNextCapt.TabIndex = 2
        Me.lblDoNextCapt.Text = "Soll für nächstes Mal:§03802§"
        '
        'picStatus
        '
        Me.picStatus.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.picStatus.BackColor = System.Drawing.SystemColors.Window
        Me.picStatus.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.picStatus.Cursor = System.Windows.Forms.Cursors.Default
        Me.picStatus.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.picStatus.ForeColor = System.Drawing.SystemColors.WindowText
        Me.picStatus.Location = New System.Drawing.Point(16, 572)
        Me.picStatus.Name = "picStatus"
        Me.picStatus.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.picStatus.Size = New System.Drawing.Size(624, 25)
        Me.picStatus.TabIndex = 17
        Me.picStatus.TabStop = False
        Me.picStatus.Visible = False
        '
        'picChapDir
        '
        Me.picChapDir.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.picChapDir.BackColor = System.Drawing.SystemColors.Window
        Me.picChapDir.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.picChapDir.Cursor = System.Windows.Forms.Cursors.Default
        Me.picChapDir.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.picChapDir.ForeColor = System.Drawing.SystemColors.WindowText
        Me.picChapDir.Location = New System.Drawing.Point(16, 424)
        Me.picChapDir.Name = "picChapDir"
        Me.picChapDir.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.picChapDir.Size = New System.Drawing.Size(608, 144)
        Me.picChapDir.TabIndex = 6
        Me.picChapDir.TabStop = False
        Me.picChapDir.Visible = False
        '
        'cmdSkip
        '
        Me.cmdSkip.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdSkip.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdSkip.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdSkip.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSkip.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdSkip.Location = New System.Drawing.Point(496, 600)
        Me.cmdSkip.Name = "cmdSkip"
        Me.cmdSkip.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdSkip.Size = New System.Drawing.Size(144, 24)
        Me.cmdSkip.TabIndex = 11
        Me.cmdSkip.Text = "Lektion &überspringen§03804§"
        Me.cmdSkip.UseVisualStyleBackColor = False
        Me.cmdSkip.Visible = False
        '
        'cmdTutor
        '
        Me.cmdTutor.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdTutor.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdTutor.FlatAppearance.BorderSize = 0
        Me.cmdTutor.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdTutor.Font = New System.Drawing.Font("Arial", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdTutor.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdTutor.Location = New System.Drawing.Point(16, 8)
        Me.cmdTutor.Name = "cmdTutor"
        Me.cmdTutor.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdTutor.Size = New System.Drawing.Size(96, 28)
        Me.cmdTutor.TabIndex = 0
        Me.cmdTutor.Text = "Tutor§03805§"
        Me.cmdTutor.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdTutor.UseVisualStyleBackColor = False
        '
        'cmdChapDir
        '
        Me.cmdChapDir.BackColor = System.Drawing.SystemColors.Control
        Me.cmdChapDir.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdChapDir.FlatAppearance.BorderSize = 0
        Me.cmdChapDir.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdChapDir.Font = New System.Drawing.Font("Arial", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdChapDir.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdChapDir.Location = New System.Drawing.Point(108, 8)
        Me.cmdChapDir.Name = "cmdChapDir"
        Me.cmdChapDir.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdChapDir.Size = New System.Drawing.Size(176, 28)
        Me.cmdChapDir.TabIndex = 1
        Me.cmdChapDir.Text = "Kapitelauswahl§03806§"
        Me.cmdChapDir.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdChapDir.UseVisualStyleBackColor = False
        Me.cmdChapDir.Visible = False
        '
        'cmdCrit
        '
        Me.cmdCrit.BackColor = System.Drawing.SystemColors.Control
        Me.cmdCrit.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCrit.FlatAppearance.BorderSize = 0
        Me.cmdCrit.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdCrit.Font = New System.Drawing.Font("Arial", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCrit.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdCrit.Location = New System.Drawing.Point(280, 8)
        Me.cmdCrit.Name = "cmdCrit"
        Me.cmdCrit.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdCrit.Size = New System.Drawing.Size(192, 28)
        Me.cmdCrit.TabIndex = 2
        Me.cmdCrit.Text = "Datenbankauswahl§03807§"
        Me.cmdCrit.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdCrit.UseVisualStyleBackColor = False
        Me.cmdCrit.Visible = False
        '
        'lblNextUnit
        '
        Me.lblNextUnit.AutoSize = True
        Me.lblNextUnit.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblNextUnit.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblNextUnit.Font = New System.Drawing.Font("Arial", 14.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNextUnit.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblNextUnit.Location = New System.Drawing.Point(16, 16)
        Me.lblNextUnit.Name = "lblNextUnit"
        Me.lblNextUnit.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblNextUnit.Size = New System.Drawing.Size(257, 22)
        Me.lblNextUnit.TabIndex = 0
        Me.lblNextUnit.Text = "Tutoriums-Lektion§03808§"
        '
        'pnlTutUnit
        '
        Me.pnlTutUnit.BackColor = System.Drawing.SystemColors.Highlight
        Me.pnlTutUnit.Controls.Add(Me.pnlLeitner)
        Me.pnlTutUnit.Controls.Add(Me.pnlUnitSize)
        Me.pnlTutUnit.Controls.Add(Me.lblDone)
        Me.pnlTutUnit.Controls.Add(Me.picBox)
        Me.pnlTutUnit.Controls.Add(Me.cmdTutUnitOpt)
        Me.pnlTutUnit.Controls.Add(Me.cmdSkip)
        Me.pnlTutUnit.Controls.Add(Me.cmdChangeTut)
        Me.pnlTutUnit.Controls.Add(Me.cmdShowProgress)
        Me.pnlTutUnit.Controls.Add(Me.lblCalendar)
        Me.pnlTutUnit.Controls.Add(Me.pnlTarget)
        Me.pnlTutUnit.Controls.Add(Me.picChapDir)
        Me.pnlTutUnit.Controls.Add(Me.lblProgress)
        Me.pnlTutUnit.Controls.Add(Me.vsbChapDir)
        Me.pnlTutUnit.Controls.Add(Me.picStatus)
        Me.pnlTutUnit.Controls.Add(Me.lblNextUnit)
        Me.pnlTutUnit.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.pnlTutUnit.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.pnlTutUnit.Location = New System.Drawing.Point(16, 32)
        Me.pnlTutUnit.Name = "pnlTutUnit"
        Me.pnlTutUnit.Size = New System.Drawing.Size(649, 632)
        Me.pnlTutUnit.TabIndex = 4
        '
        'picBox
        '
        Me.picBox.BackColor = System.Drawing.SystemColors.Highlight
        Me.picBox.Cursor = System.Windows.Forms.Cursors.Default
        Me.picBox.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.picBox.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.picBox.Location = New System.Drawing.Point(16, 152)
        Me.picBox.Name = "picBox"
        Me.picBox.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.picBox.Size = New System.Drawing.Size(616, 264)
        Me.picBox.TabIndex = 28
        Me.picBox.TabStop = False
        Me.picBox.Visible = False
        '
        'pnlLeitner
        '
        Me.pnlLeitner.Controls.Add(Me.txtRepeatVocs)
        Me.pnlLeitner.Controls.Add(Me.txtNewVocs)
        Me.pnlLeitner.Controls.Add(Me.lblNewVocs)
        Me.pnlLeitner.Controls.Add(Me.lblNewVocsUnit)
        Me.pnlLeitner.Controls.Add(Me.lblRepeatVocsUnit)
        Me.pnlLeitner.Controls.Add(Me.lblRepeatVocs)
        Me.pnlLeitner.Location = New System.Drawing.Point(8, 88)
        Me.pnlLeitner.Name = "pnlLeitner"
        Me.pnlLeitner.Size = New System.Drawing.Size(335, 56)
        Me.pnlLeitner.TabIndex = 2
        '
        'txtRepeatVocs
        '
        Me.txtRepeatVocs.AcceptsReturn = True
        Me.txtRepeatVocs.BackColor = System.Drawing.SystemColors.Window
        Me.txtRepeatVocs.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtRepeatVocs.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRepeatVocs.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtRepeatVocs.Location = New System.Drawing.Point(176, 29)
        Me.txtRepeatVocs.Margin = New System.Windows.Forms.Padding(0)
        Me.txtRepeatVocs.MaxLength = 0
        Me.txtRepeatVocs.Name = "txtRepeatVocs"
        Me.txtRepeatVocs.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtRepeatVocs.Size = New System.Drawing.Size(40, 22)
        Me.txtRepeatVocs.TabIndex = 4
        Me.txtRepeatVocs.Text = "0"
        Me.txtRepeatVocs.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtNewVocs
        '
        Me.txtNewVocs.AcceptsReturn = True
        Me.txtNewVocs.BackColor = System.Drawing.SystemColors.Window
        Me.txtNewVocs.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtNewVocs.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNewVocs.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtNewVocs.Location = New System.Drawing.Point(176, 5)
        Me.txtNewVocs.Margin = New System.Windows.Forms.Padding(0)
        Me.txtNewVocs.MaxLength = 0
        Me.txtNewVocs.Name = "txtNewVocs"
        Me.txtNewVocs.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtNewVocs.Size = New System.Drawing.Size(40, 22)
        Me.txtNewVocs.TabIndex = 1
        Me.txtNewVocs.Text = "0"
        Me.txtNewVocs.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblNewVocs
        '
        Me.lblNewVocs.AutoSize = True
        Me.lblNewVocs.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblNewVocs.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblNewVocs.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNewVocs.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblNewVocs.Location = New System.Drawing.Point(8, 8)
        Me.lblNewVocs.Name = "lblNewVocs"
        Me.lblNewVocs.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblNewVocs.Size = New System.Drawing.Size(175, 14)
        Me.lblNewVocs.TabIndex = 0
        Me.lblNewVocs.Text = "Neuaufnahme vom Vorrat:§03809§"
        '
        'lblNewVocsUnit
        '
        Me.lblNewVocsUnit.AutoSize = True
        Me.lblNewVocsUnit.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblNewVocsUnit.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblNewVocsUnit.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNewVocsUnit.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblNewVocsUnit.Location = New System.Drawing.Point(224, 8)
        Me.lblNewVocsUnit.Name = "lblNewVocsUnit"
        Me.lblNewVocsUnit.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblNewVocsUnit.Size = New System.Drawing.Size(102, 14)
        Me.lblNewVocsUnit.TabIndex = 2
        Me.lblNewVocsUnit.Text = "V+einträge§03810§"
        '
        'lblRepeatVocsUnit
        '
        Me.lblRepeatVocsUnit.AutoSize = True
        Me.lblRepeatVocsUnit.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblRepeatVocsUnit.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblRepeatVocsUnit.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRepeatVocsUnit.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblRepeatVocsUnit.Location = New System.Drawing.Point(224, 32)
        Me.lblRepeatVocsUnit.Name = "lblRepeatVocsUnit"
        Me.lblRepeatVocsUnit.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblRepeatVocsUnit.Size = New System.Drawing.Size(101, 14)
        Me.lblRepeatVocsUnit.TabIndex = 5
        Me.lblRepeatVocsUnit.Text = "V+einträge§03811§"
        '
        'lblRepeatVocs
        '
        Me.lblRepeatVocs.AutoSize = True
        Me.lblRepeatVocs.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblRepeatVocs.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblRepeatVocs.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRepeatVocs.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblRepeatVocs.Location = New System.Drawing.Point(8, 32)
        Me.lblRepeatVocs.Name = "lblRepeatVocs"
        Me.lblRepeatVocs.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblRepeatVocs.Size = New System.Drawing.Size(118, 14)
        Me.lblRepeatVocs.TabIndex = 3
        Me.lblRepeatVocs.Text = "Wiederholung:§03812§"
        '
        'pnlUnitSize
        '
        Me.pnlUnitSize.Controls.Add(Me.txtSel)
        Me.pnlUnitSize.Controls.Add(Me.lblSel)
        Me.pnlUnitSize.Controls.Add(Me.lblSelUnit)
        Me.pnlUnitSize.Location = New System.Drawing.Point(8, 112)
        Me.pnlUnitSize.Name = "pnlUnitSize"
        Me.pnlUnitSize.Size = New System.Drawing.Size(351, 32)
        Me.pnlUnitSize.TabIndex = 3
        '
        'txtSel
        '
        Me.txtSel.AcceptsReturn = True
        Me.txtSel.BackColor = System.Drawing.SystemColors.Window
        Me.txtSel.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtSel.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSel.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtSel.Location = New System.Drawing.Point(200, 5)
        Me.txtSel.Margin = New System.Windows.Forms.Padding(0)
        Me.txtSel.MaxLength = 0
        Me.txtSel.Name = "txtSel"
        Me.txtSel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtSel.Size = New System.Drawing.Size(40, 22)
        Me.txtSel.TabIndex = 1
        Me.txtSel.Text = "25"
        Me.txtSel.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblSel
        '
        Me.lblSel.AutoSize = True
        Me.lblSel.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblSel.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSel.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSel.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblSel.Location = New System.Drawing.Point(8, 8)
        Me.lblSel.Name = "lblSel"
        Me.lblSel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSel.Size = New System.Drawing.Size(218, 14)
        Me.lblSel.TabIndex = 0
        Me.lblSel.Text = "Auswahl für die Tutoriums-Lektion:§03813§"
        '
        'lblSelUnit
        '
        Me.lblSelUnit.AutoSize = True
        Me.lblSelUnit.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblSelUnit.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSelUnit.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSelUnit.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblSelUnit.Location = New System.Drawing.Point(248, 8)
        Me.lblSelUnit.Name = "lblSelUnit"
        Me.lblSelUnit.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSelUnit.Size = New System.Drawing.Size(102, 14)
        Me.lblSelUnit.TabIndex = 2
        Me.lblSelUnit.Text = "V+einträge§03814§"
        '
        'uctTutUnit
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.Controls.Add(Me.pnlTutUnit)
        Me.Controls.Add(Me.cmdTutor)
        Me.Controls.Add(Me.cmdChapDir)
        Me.Controls.Add(Me.cmdCheat)
        Me.Controls.Add(Me.cmdCrit)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Location = New System.Drawing.Point(-4, -4)
        Me.Name = "uctTutUnit"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Size = New System.Drawing.Size(681, 666)
        Me.pnlTarget.ResumeLayout(False)
        Me.pnlTarget.PerformLayout()
        CType(Me.picStatus, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picChapDir, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlTutUnit.ResumeLayout(False)
        Me.pnlTutUnit.PerformLayout()
        CType(Me.picBox, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlLeitner.ResumeLayout(False)
        Me.pnlLeitner.PerformLayout()
        Me.pnlUnitSize.ResumeLayout(False)
        Me.pnlUnitSize.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
End Class
