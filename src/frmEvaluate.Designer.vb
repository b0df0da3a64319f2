<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmEvaluate
#Region "Windows Form Designer generated code "
    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(Disposing)
    End Sub
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer
    Public ToolTip1 As System.Windows.Forms.ToolTip
    Public WithEvents lblMisAvgPerc As System.Windows.Forms.Label
    Public WithEvents lblMisAvgCapt As System.Windows.Forms.Label
    Public WithEvents lblMisAvg As System.Windows.Forms.Label
    Public WithEvents lblTimeAvgCapt As System.Windows.Forms.Label
    Public WithEvents lblTimeAvg As System.Windows.Forms.Label
    Public WithEvents lblLearnedCapt As System.Windows.Forms.Label
    Public WithEvents lblLearned As System.Windows.Forms.Label
    Public WithEvents lblPointsCapt As System.Windows.Forms.Label
    Public WithEvents lblPoints As System.Windows.Forms.Label
    Public WithEvents lblDiagram_1 As System.Windows.Forms.Label
    Public WithEvents lblDiagram_0 As System.Windows.Forms.Label
    Public WithEvents lblAxis_1 As System.Windows.Forms.Label
    Public WithEvents lblAxis_0 As System.Windows.Forms.Label
    Public WithEvents lblTitle As System.Windows.Forms.Label
    Public WithEvents lblInfoConnect As System.Windows.Forms.Label
    Public WithEvents lblInfoMemo As System.Windows.Forms.Label
    Public WithEvents lblInfoSearchPuzzle As System.Windows.Forms.Label
    Public WithEvents lblInfoCrossword As System.Windows.Forms.Label
    Public WithEvents chkTutSelRepeat As System.Windows.Forms.CheckBox
    Public WithEvents picDiagram_1 As PictureBox
    Public WithEvents picDiagram_0 As PictureBox
    Public WithEvents vsbEvalDir As VScrollBar
    Public WithEvents picEvalDir As PictureBox
    Public WithEvents hsbMisTime As HScrollBar
    Public WithEvents hsbThisPrev As HScrollBar
    Public WithEvents lblBook As Label
    Public WithEvents lblColumn_5 As Label
    Public WithEvents lblVocID As Label
    Public WithEvents lblLang_2 As Label
    Public WithEvents lblLang_1 As Label
    Public WithEvents lblColumn_4 As Label
    Public WithEvents lblColumn_3 As Label
    Public WithEvents lblColumn_2 As Label
    Public WithEvents lblColumn_1 As Label
    Public WithEvents lblColumn_0 As Label
    Public WithEvents lblShareCapt1 As Label
    Public WithEvents lblMisShare As Label
    Public WithEvents lblTimeShare As Label
    Public WithEvents lblShareCapt2 As Label
    Public WithEvents lblThisShare As Label
    Public WithEvents lblPrevShare As Label
    Public WithEvents tabEval As TabControl
    Public WithEvents tpgGeneral As TabPage
    Public WithEvents tpgDetailed As TabPage
#End Region
#Region "Upgrade Support "
    Public WithEvents cmdOK As System.Windows.Forms.Button
    Friend WithEvents pnlSettings As System.Windows.Forms.Panel
    Public WithEvents picHint As PictureBox
    Public WithEvents cmdEvalDirToClipboard As System.Windows.Forms.Button
#End Region 
<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.lblBook = New System.Windows.Forms.Label()
        Me.lblColumn_5 = New System.Windows.Forms.Label()
        Me.lblVocID = New System.Windows.Forms.Label()
        Me.lblLang_2 = New System.Windows.Forms.Label()
        Me.lblLang_1 = New System.Windows.Forms.Label()
        Me.lblColumn_4 = New System.Windows.Forms.Label()
        Me.lblColumn_3 = New System.Windows.Forms.Label()
        Me.lblColumn_2 = New System.Windows.Forms.Label()
        Me.lblColumn_1 = New System.Windows.Forms.Label()
        Me.lblColumn_0 = New System.Windows.Forms.Label()
        Me.tabEval = New System.Windows.Forms.TabControl()
        Me.tpgGeneral = New System.Windows.Forms.TabPage()
        Me.picDiagram_1 = New System.Windows.Forms.PictureBox()
        Me.lblTimeAvg = New System.Windows.Forms.Label()
        Me.lblPoints = New System.Windows.Forms.Label()
        Me.lblTimeAvgCapt = New System.Windows.Forms.Label()
        Me.lblPointsCapt = New System.Windows.Forms.Label()
        Me.lblMisAvgPerc = New System.Windows.Forms.Label()
        Me.lblMisAvg = New System.Windows.Forms.Label()
        Me.lblLearned = New System.Windows.Forms.Label()
        Me.lblDiagram_1 = New System.Windows.Forms.Label()
        Me.lblAxis_1 = New System.Windows.Forms.Label()
        Me.lblMisAvgCapt = New System.Windows.Forms.Label()
        Me.lblLearnedCapt = New System.Windows.Forms.Label()
        Me.chkTutSelRepeat = New System.Windows.Forms.CheckBox()
        Me.lblDiagram_0 = New System.Windows.Forms.Label()
        Me.lblAxis_0 = New System.Windows.Forms.Label()
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.lblInfoSearchPuzzle = New System.Windows.Forms.Label()
        Me.lblInfoCrossword = New System.Windows.Forms.Label()
        Me.lblInfoConnect = New System.Windows.Forms.Label()
        Me.picDiagram_0 = New System.Windows.Forms.PictureBox()
        Me.lblInfoMemo = New System.Windows.Forms.Label()
        Me.tpgDetailed = New System.Windows.Forms.TabPage()
        Me.picEvalDir = New System.Windows.Forms.PictureBox()
        Me.vsbEvalDir = New System.Windows.Forms.VScrollBar()
        Me.hsbMisTime = New System.Windows.Forms.HScrollBar()
        Me.hsbThisPrev = New System.Windows.Forms.HScrollBar()
        Me.lblShareCapt1 = New System.Windows.Forms.Label()
        Me.lblMisShare = New System.Windows.Forms.Label()
        Me.lblTimeShare = New System.Windows.Forms.Label()
        Me.lblShareCapt2 = New System.Windows.Forms.Label()
        Me.lblThisShare = New System.Windows.Forms.Label()
        Me.lblPrevShare = New System.Windows.Forms.Label()
        Me.cmdOK = New System.Windows.Forms.Button()
        Me.pnlSettings = New System.Windows.Forms.Panel()
        Me.picHint = New System.Windows.Forms.PictureBox()
        Me.cmdEvalDirToClipboard = New System.Windows.Forms.Button()
        Me.tabEval.SuspendLayout()
        Me.tpgGeneral.SuspendLayout()
        CType(Me.picDiagram_1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picDiagram_0, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpgDetailed.SuspendLayout()
        CType(Me.picEvalDir, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlSettings.SuspendLayout()
        CType(Me.picHint, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblBook
        '
        Me.lblBook.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblBook.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblBook.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBook.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblBook.Location = New System.Drawing.Point(56, 16)
        Me.lblBook.Name = "lblBook"
        Me.lblBook.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblBook.Size = New System.Drawing.Size(17, 17)
        Me.lblBook.TabIndex = 33
        Me.lblBook.Text = "L{{esezeichen}}§01119§"
        Me.lblBook.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.lblBook, "Lesezeichen [Klick in dieser Spalte = Lesezeichen setzen / löschen; Klick auf Sp" &
        "altenüberschrift = sortieren]§01120§")
        '
        'lblColumn_5
        '
        Me.lblColumn_5.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblColumn_5.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblColumn_5.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblColumn_5.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblColumn_5.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblColumn_5.Location = New System.Drawing.Point(668, 16)
        Me.lblColumn_5.Name = "lblColumn_5"
        Me.lblColumn_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblColumn_5.Size = New System.Drawing.Size(49, 17)
        Me.lblColumn_5.TabIndex = 41
        Me.lblColumn_5.Text = "Tutorium§01121§"
        Me.lblColumn_5.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.lblColumn_5, "Bisherige und neue Fläche im Tutorsystem [Klick = sortieren]§01122§")
        '
        'lblVocID
        '
        Me.lblVocID.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblVocID.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblVocID.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblVocID.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblVocID.Location = New System.Drawing.Point(8, 16)
        Me.lblVocID.Name = "lblVocID"
        Me.lblVocID.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblVocID.Size = New System.Drawing.Size(41, 17)
        Me.lblVocID.TabIndex = 32
        Me.lblVocID.Text = "Nr§01123§"
        Me.lblVocID.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.ToolTip1.SetToolTip(Me.lblVocID, "Nummer des V+eintrags [Klick = sortieren]§01124§")
        '
        'lblLang_2
        '
        Me.lblLang_2.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblLang_2.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblLang_2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLang_2.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblLang_2.Location = New System.Drawing.Point(232, 16)
        Me.lblLang_2.Name = "lblLang_2"
        Me.lblLang_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblLang_2.Size = New System.Drawing.Size(152, 17)
        Me.lblLang_2.TabIndex = 35
        Me.lblLang_2.Text = "Sprache 2§01125§"
        Me.ToolTip1.SetToolTip(Me.lblLang_2, "[Klick = sortieren]§01126§")
        '
        'lblLang_1
        '
        Me.lblLang_1.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblLang_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblLang_1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLang_1.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblLang_1.Location = New System.Drawing.Point(72, 16)
        Me.lblLang_1.Name = "lblLang_1"
        Me.lblLang_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblLang_1.Size = New System.Drawing.Size(152, 17)
        Me.lblLang_1.TabIndex = 34
        Me.lblLang_1.Text = "Sprache 1§01127§"
        Me.ToolTip1.SetToolTip(Me.lblLang_1, "[Klick = sortieren]§01128§")
        '
        'lblColumn_4
        '
        Me.lblColumn_4.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblColumn_4.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblColumn_4.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblColumn_4.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblColumn_4.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblColumn_4.Location = New System.Drawing.Point(620, 16)
        Me.lblColumn_4.Name = "lblColumn_4"
        Me.lblColumn_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblColumn_4.Size = New System.Drawing.Size(49, 17)
        Me.lblColumn_4.TabIndex = 40
        Me.lblColumn_4.Text = "Gesamt§01129§"
        Me.lblColumn_4.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.lblColumn_4, "Gesamtwertung, die der V+eintrag unter Berücksichtigung dieser und aller früheren" &
        " Lektionen erhält (0-100) [Klick = sortieren]§01130§")
        '
        'lblColumn_3
        '
        Me.lblColumn_3.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblColumn_3.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblColumn_3.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblColumn_3.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblColumn_3.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblColumn_3.Location = New System.Drawing.Point(572, 16)
        Me.lblColumn_3.Name = "lblColumn_3"
        Me.lblColumn_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblColumn_3.Size = New System.Drawing.Size(49, 17)
        Me.lblColumn_3.TabIndex = 39
        Me.lblColumn_3.Text = "Alte W.§01131§"
        Me.lblColumn_3.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.lblColumn_3, "Wertung, die der V+eintrag in früheren Lektionen erzielt hat (0-100) [Klick = sor" &
        "tieren]§01132§")
        '
        'lblColumn_2
        '
        Me.lblColumn_2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblColumn_2.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblColumn_2.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblColumn_2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblColumn_2.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblColumn_2.Location = New System.Drawing.Point(524, 16)
        Me.lblColumn_2.Name = "lblColumn_2"
        Me.lblColumn_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblColumn_2.Size = New System.Drawing.Size(49, 17)
        Me.lblColumn_2.TabIndex = 38
        Me.lblColumn_2.Text = "Lektion{{lesson}}§01133§"
        Me.lblColumn_2.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.lblColumn_2, "Wertung, die der V+eintrag in dieser Lektion erzielt hat (0-100) [Klick = sortier" &
        "en]§01134§")
        Me.lblColumn_2.Visible = False
        '
        'lblColumn_1
        '
        Me.lblColumn_1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblColumn_1.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblColumn_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblColumn_1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblColumn_1.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblColumn_1.Location = New System.Drawing.Point(476, 16)
        Me.lblColumn_1.Name = "lblColumn_1"
        Me.lblColumn_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblColumn_1.Size = New System.Drawing.Size(49, 17)
        Me.lblColumn_1.TabIndex = 37
        Me.lblColumn_1.Text = "Zeit§01135§"
        Me.lblColumn_1.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.lblColumn_1, "Trainingszeit, die in der Lektion auf diesen V+eintrag verwendet wurde (in Sekunde" &
        "n) [Klick = sortieren]§01136§")
        Me.lblColumn_1.Visible = False
        '
        'lblColumn_0
        '
        Me.lblColumn_0.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblColumn_0.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblColumn_0.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblColumn_0.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblColumn_0.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblColumn_0.Location = New System.Drawing.Point(428, 16)
        Me.lblColumn_0.Name = "lblColumn_0"
        Me.lblColumn_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblColumn_0.Size = New System.Drawing.Size(49, 17)
        Me.lblColumn_0.TabIndex = 36
        Me.lblColumn_0.Text = "Fehler {{während einer Lektion, Plural}}§01137§"
        Me.lblColumn_0.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.lblColumn_0, "Fehler, die beim Trainieren dieses V+eintrags während der Lektion gemacht wurden " &
        "(in Prozent) [Klick = sortieren]§01138§")
        Me.lblColumn_0.Visible = False
        '
        'tabEval
        '
        Me.tabEval.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tabEval.Controls.Add(Me.tpgGeneral)
        Me.tabEval.Controls.Add(Me.tpgDetailed)
        Me.tabEval.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tabEval.ItemSize = New System.Drawing.Size(42, 18)
        Me.tabEval.Location = New System.Drawing.Point(20, 16)
        Me.tabEval.Name = "tabEval"
        Me.tabEval.SelectedIndex = 0
        Me.tabEval.Size = New System.Drawing.Size(748, 440)
        Me.tabEval.TabIndex = 0
        '
        'tpgGeneral
        '
        Me.tpgGeneral.BackColor = System.Drawing.SystemColors.Highlight
        Me.tpgGeneral.Controls.Add(Me.picDiagram_1)
        Me.tpgGeneral.Controls.Add(Me.lblTimeAvg)
        Me.tpgGeneral.Controls.Add(Me.lblPoints)
        Me.tpgGeneral.Controls.Add(Me.lblTimeAvgCapt)
        Me.tpgGeneral.Controls.Add(Me.lblPointsCapt)
        Me.tpgGeneral.Controls.Add(Me.lblMisAvgPerc)
        Me.tpgGeneral.Controls.Add(Me.lblMisAvg)
        Me.tpgGeneral.Controls.Add(Me.lblLearned)
        Me.tpgGeneral.Controls.Add(Me.lblDiagram_1)
        Me.tpgGeneral.Controls.Add(Me.lblAxis_1)
        Me.tpgGeneral.Controls.Add(Me.lblMisAvgCapt)
        Me.tpgGeneral.Controls.Add(Me.lblLearnedCapt)
        Me.tpgGeneral.Controls.Add(Me.chkTutSelRepeat)
        Me.tpgGeneral.Controls.Add(Me.lblDiagram_0)
        Me.tpgGeneral.Controls.Add(Me.lblAxis_0)
        Me.tpgGeneral.Controls.Add(Me.lblTitle)
        Me.tpgGeneral.Controls.Add(Me.lblInfoSearchPuzzle)
        Me.tpgGeneral.Controls.Add(Me.lblInfoCrossword)
        Me.tpgGeneral.Controls.Add(Me.lblInfoConnect)
        Me.tpgGeneral.Controls.Add(Me.picDiagram_0)
        Me.tpgGeneral.Controls.Add(Me.lblInfoMemo)
        Me.tpgGeneral.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.tpgGeneral.Location = New System.Drawing.Point(4, 22)
        Me.tpgGeneral.Name = "tpgGeneral"
        Me.tpgGeneral.Size = New System.Drawing.Size(740, 414)
        Me.tpgGeneral.TabIndex = 0
        Me.tpgGeneral.Text = "Überblick§01139§"
        '
        'picDiagram_1
        '
        Me.picDiagram_1.BackColor = System.Drawing.SystemColors.Window
        Me.picDiagram_1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.picDiagram_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.picDiagram_1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.picDiagram_1.ForeColor = System.Drawing.Color.Black
        Me.picDiagram_1.Location = New System.Drawing.Point(376, 172)
        Me.picDiagram_1.Name = "picDiagram_1"
        Me.picDiagram_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.picDiagram_1.Size = New System.Drawing.Size(305, 209)
        Me.picDiagram_1.TabIndex = 10
        Me.picDiagram_1.TabStop = False
        '
        'lblTimeAvg
        '
        Me.lblTimeAvg.BackColor = System.Drawing.SystemColors.Window
        Me.lblTimeAvg.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblTimeAvg.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblTimeAvg.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTimeAvg.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblTimeAvg.Location = New System.Drawing.Point(624, 82)
        Me.lblTimeAvg.Name = "lblTimeAvg"
        Me.lblTimeAvg.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblTimeAvg.Size = New System.Drawing.Size(57, 20)
        Me.lblTimeAvg.TabIndex = 16
        Me.lblTimeAvg.Text = "0"
        Me.lblTimeAvg.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblPoints
        '
        Me.lblPoints.BackColor = System.Drawing.SystemColors.Window
        Me.lblPoints.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblPoints.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPoints.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPoints.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblPoints.Location = New System.Drawing.Point(624, 58)
        Me.lblPoints.Name = "lblPoints"
        Me.lblPoints.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPoints.Size = New System.Drawing.Size(57, 20)
        Me.lblPoints.TabIndex = 20
        Me.lblPoints.Text = "0"
        Me.lblPoints.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblTimeAvgCapt
        '
        Me.lblTimeAvgCapt.AutoSize = True
        Me.lblTimeAvgCapt.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblTimeAvgCapt.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblTimeAvgCapt.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTimeAvgCapt.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblTimeAvgCapt.Location = New System.Drawing.Point(376, 84)
        Me.lblTimeAvgCapt.Name = "lblTimeAvgCapt"
        Me.lblTimeAvgCapt.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblTimeAvgCapt.Size = New System.Drawing.Size(264, 14)
        Me.lblTimeAvgCapt.TabIndex = 15
        Me.lblTimeAvgCapt.Text = "Durchschnittliche Beantwortungszeit in Sek.:§01140§"
        '
        'lblPointsCapt
        '
        Me.lblPointsCapt.AutoSize = True
        Me.lblPointsCapt.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblPointsCapt.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPointsCapt.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPointsCapt.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblPointsCapt.Location = New System.Drawing.Point(376, 60)
        Me.lblPointsCapt.Name = "lblPointsCapt"
        Me.lblPointsCapt.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPointsCapt.Size = New System.Drawing.Size(180, 14)
        Me.lblPointsCapt.TabIndex = 19
        Me.lblPointsCapt.Text = "Punktzahl für diese Lektion:§01143§"
        '
        'lblMisAvgPerc
        '
        Me.lblMisAvgPerc.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblMisAvgPerc.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblMisAvgPerc.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMisAvgPerc.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblMisAvgPerc.Location = New System.Drawing.Point(358, 84)
        Me.lblMisAvgPerc.Name = "lblMisAvgPerc"
        Me.lblMisAvgPerc.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblMisAvgPerc.Size = New System.Drawing.Size(18, 20)
        Me.lblMisAvgPerc.TabIndex = 12
        Me.lblMisAvgPerc.Text = "%"
        '
        'lblMisAvg
        '
        Me.lblMisAvg.BackColor = System.Drawing.SystemColors.Window
        Me.lblMisAvg.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblMisAvg.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblMisAvg.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMisAvg.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblMisAvg.Location = New System.Drawing.Point(296, 82)
        Me.lblMisAvg.Name = "lblMisAvg"
        Me.lblMisAvg.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblMisAvg.Size = New System.Drawing.Size(57, 20)
        Me.lblMisAvg.TabIndex = 14
        Me.lblMisAvg.Text = "0"
        Me.lblMisAvg.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblLearned
        '
        Me.lblLearned.BackColor = System.Drawing.SystemColors.Window
        Me.lblLearned.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblLearned.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblLearned.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLearned.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblLearned.Location = New System.Drawing.Point(296, 58)
        Me.lblLearned.Name = "lblLearned"
        Me.lblLearned.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblLearned.Size = New System.Drawing.Size(57, 20)
        Me.lblLearned.TabIndex = 18
        Me.lblLearned.Text = "0"
        Me.lblLearned.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblDiagram_1
        '
        Me.lblDiagram_1.AutoSize = True
        Me.lblDiagram_1.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblDiagram_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblDiagram_1.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDiagram_1.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblDiagram_1.Location = New System.Drawing.Point(376, 140)
        Me.lblDiagram_1.Name = "lblDiagram_1"
        Me.lblDiagram_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblDiagram_1.Size = New System.Drawing.Size(216, 19)
        Me.lblDiagram_1.TabIndex = 21
        Me.lblDiagram_1.Text = "Beantwortungszeit§01145§"
        '
        'lblAxis_1
        '
        Me.lblAxis_1.AutoSize = True
        Me.lblAxis_1.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblAxis_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblAxis_1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAxis_1.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblAxis_1.Location = New System.Drawing.Point(376, 388)
        Me.lblAxis_1.Name = "lblAxis_1"
        Me.lblAxis_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblAxis_1.Size = New System.Drawing.Size(226, 14)
        Me.lblAxis_1.TabIndex = 23
        Me.lblAxis_1.Text = "X = Zeit in Sekunden; Y = V+einträge§01147§"
        '
        'lblMisAvgCapt
        '
        Me.lblMisAvgCapt.AutoSize = True
        Me.lblMisAvgCapt.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblMisAvgCapt.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblMisAvgCapt.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMisAvgCapt.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblMisAvgCapt.Location = New System.Drawing.Point(48, 84)
        Me.lblMisAvgCapt.Name = "lblMisAvgCapt"
        Me.lblMisAvgCapt.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblMisAvgCapt.Size = New System.Drawing.Size(209, 14)
        Me.lblMisAvgCapt.TabIndex = 13
        Me.lblMisAvgCapt.Text = "Durchschnittlicher Fehlerquotient:§01141§"
        '
        'lblLearnedCapt
        '
        Me.lblLearnedCapt.AutoSize = True
        Me.lblLearnedCapt.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblLearnedCapt.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblLearnedCapt.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLearnedCapt.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblLearnedCapt.Location = New System.Drawing.Point(48, 60)
        Me.lblLearnedCapt.Name = "lblLearnedCapt"
        Me.lblLearnedCapt.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblLearnedCapt.Size = New System.Drawing.Size(208, 14)
        Me.lblLearnedCapt.TabIndex = 17
        Me.lblLearnedCapt.Text = "Anzahl der gelernten V+einträge:§01142§"
        '
        'chkTutSelRepeat
        '
        Me.chkTutSelRepeat.AutoSize = True
        Me.chkTutSelRepeat.BackColor = System.Drawing.SystemColors.Highlight
        Me.chkTutSelRepeat.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkTutSelRepeat.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkTutSelRepeat.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.chkTutSelRepeat.Location = New System.Drawing.Point(48, 108)
        Me.chkTutSelRepeat.Name = "chkTutSelRepeat"
        Me.chkTutSelRepeat.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkTutSelRepeat.Size = New System.Drawing.Size(378, 18)
        Me.chkTutSelRepeat.TabIndex = 9
        Me.chkTutSelRepeat.Text = "Tutorium: Noch eine Lektion mit denselben V+einträgen trainieren§01144§"
        Me.chkTutSelRepeat.UseVisualStyleBackColor = False
        Me.chkTutSelRepeat.Visible = False
        '
        'lblDiagram_0
        '
        Me.lblDiagram_0.AutoSize = True
        Me.lblDiagram_0.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblDiagram_0.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblDiagram_0.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDiagram_0.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblDiagram_0.Location = New System.Drawing.Point(48, 140)
        Me.lblDiagram_0.Name = "lblDiagram_0"
        Me.lblDiagram_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblDiagram_0.Size = New System.Drawing.Size(182, 19)
        Me.lblDiagram_0.TabIndex = 22
        Me.lblDiagram_0.Text = "Fehlerquotient§01146§"
        '
        'lblAxis_0
        '
        Me.lblAxis_0.AutoSize = True
        Me.lblAxis_0.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblAxis_0.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblAxis_0.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAxis_0.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblAxis_0.Location = New System.Drawing.Point(48, 388)
        Me.lblAxis_0.Name = "lblAxis_0"
        Me.lblAxis_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblAxis_0.Size = New System.Drawing.Size(214, 14)
        Me.lblAxis_0.TabIndex = 24
        Me.lblAxis_0.Text = "X = Fehlerquotient; Y = V+einträge§01148§"
        '
        'lblTitle
        '
        Me.lblTitle.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblTitle.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblTitle.Font = New System.Drawing.Font("Arial", 13.5!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblTitle.Location = New System.Drawing.Point(48, 18)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblTitle.Size = New System.Drawing.Size(633, 33)
        Me.lblTitle.TabIndex = 25
        Me.lblTitle.Text = "Auswertung des V+trainings§01149§"
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblInfoSearchPuzzle
        '
        Me.lblInfoSearchPuzzle.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblInfoSearchPuzzle.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblInfoSearchPuzzle.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInfoSearchPuzzle.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblInfoSearchPuzzle.Location = New System.Drawing.Point(384, 220)
        Me.lblInfoSearchPuzzle.Name = "lblInfoSearchPuzzle"
        Me.lblInfoSearchPuzzle.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblInfoSearchPuzzle.Size = New System.Drawing.Size(297, 161)
        Me.lblInfoSearchPuzzle.TabIndex = 28
        Me.lblInfoSearchPuzzle.Text = "#"
        Me.lblInfoSearchPuzzle.Visible = False
        '
        'lblInfoCrossword
        '
        Me.lblInfoCrossword.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblInfoCrossword.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblInfoCrossword.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInfoCrossword.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblInfoCrossword.Location = New System.Drawing.Point(384, 220)
        Me.lblInfoCrossword.Name = "lblInfoCrossword"
        Me.lblInfoCrossword.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblInfoCrossword.Size = New System.Drawing.Size(297, 161)
        Me.lblInfoCrossword.TabIndex = 29
        Me.lblInfoCrossword.Text = "#"
        Me.lblInfoCrossword.Visible = False
        '
        'lblInfoConnect
        '
        Me.lblInfoConnect.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblInfoConnect.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblInfoConnect.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInfoConnect.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblInfoConnect.Location = New System.Drawing.Point(384, 220)
        Me.lblInfoConnect.Name = "lblInfoConnect"
        Me.lblInfoConnect.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblInfoConnect.Size = New System.Drawing.Size(297, 161)
        Me.lblInfoConnect.TabIndex = 26
        Me.lblInfoConnect.Text = "#"
        Me.lblInfoConnect.Visible = False
        '
        'picDiagram_0
        '
        Me.picDiagram_0.BackColor = System.Drawing.SystemColors.Window
        Me.picDiagram_0.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.picDiagram_0.Cursor = System.Windows.Forms.Cursors.Default
        Me.picDiagram_0.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.picDiagram_0.ForeColor = System.Drawing.Color.Black
        Me.picDiagram_0.Location = New System.Drawing.Point(48, 172)
        Me.picDiagram_0.Name = "picDiagram_0"
        Me.picDiagram_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.picDiagram_0.Size = New System.Drawing.Size(305, 209)
        Me.picDiagram_0.TabIndex = 11
        Me.picDiagram_0.TabStop = False
        '
        'lblInfoMemo
        '
        Me.lblInfoMemo.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblInfoMemo.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblInfoMemo.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInfoMemo.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblInfoMemo.Location = New System.Drawing.Point(384, 220)
        Me.lblInfoMemo.Name = "lblInfoMemo"
        Me.lblInfoMemo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblInfoMemo.Size = New System.Drawing.Size(297, 161)
        Me.lblInfoMemo.TabIndex = 27
        Me.lblInfoMemo.Text = "#"
        Me.lblInfoMemo.Visible = False
        '
        'tpgDetailed
        '
        Me.tpgDetailed.BackColor = System.Drawing.SystemColors.Highlight
        Me.tpgDetailed.Controls.Add(Me.cmdEvalDirToClipboard)
        Me.tpgDetailed.Controls.Add(Me.picEvalDir)
        Me.tpgDetailed.Controls.Add(Me.vsbEvalDir)
        Me.tpgDetailed.Controls.Add(Me.lblBook)
        Me.tpgDetailed.Controls.Add(Me.lblColumn_5)
        Me.tpgDetailed.Controls.Add(Me.lblVocID)
        Me.tpgDetailed.Controls.Add(Me.lblLang_2)
        Me.tpgDetailed.Controls.Add(Me.lblLang_1)
        Me.tpgDetailed.Controls.Add(Me.lblColumn_4)
        Me.tpgDetailed.Controls.Add(Me.lblColumn_3)
        Me.tpgDetailed.Controls.Add(Me.lblColumn_2)
        Me.tpgDetailed.Controls.Add(Me.lblColumn_1)
        Me.tpgDetailed.Controls.Add(Me.lblColumn_0)
        Me.tpgDetailed.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.tpgDetailed.Location = New System.Drawing.Point(4, 22)
        Me.tpgDetailed.Name = "tpgDetailed"
        Me.tpgDetailed.Size = New System.Drawing.Size(740, 414)
        Me.tpgDetailed.TabIndex = 1
        Me.tpgDetailed.Text = "Einzelauswertung§01150§"
        '
        'picEvalDir
        '
        Me.picEvalDir.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.picEvalDir.BackColor = System.Drawing.SystemColors.Window
        Me.picEvalDir.Cursor = System.Windows.Forms.Cursors.Default
        Me.picEvalDir.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.picEvalDir.ForeColor = System.Drawing.SystemColors.WindowText
        Me.picEvalDir.Location = New System.Drawing.Point(8, 32)
        Me.picEvalDir.Name = "picEvalDir"
        Me.picEvalDir.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.picEvalDir.Size = New System.Drawing.Size(708, 368)
        Me.picEvalDir.TabIndex = 30
        Me.picEvalDir.TabStop = False
        '
        'vsbEvalDir
        '
        Me.vsbEvalDir.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.vsbEvalDir.Cursor = System.Windows.Forms.Cursors.Default
        Me.vsbEvalDir.LargeChange = 1
        Me.vsbEvalDir.Location = New System.Drawing.Point(716, 32)
        Me.vsbEvalDir.Maximum = 32767
        Me.vsbEvalDir.Minimum = 1
        Me.vsbEvalDir.Name = "vsbEvalDir"
        Me.vsbEvalDir.Size = New System.Drawing.Size(14, 369)
        Me.vsbEvalDir.TabIndex = 31
        Me.vsbEvalDir.TabStop = True
        Me.vsbEvalDir.Value = 1
        Me.vsbEvalDir.Visible = False
        '
        'hsbMisTime
        '
        Me.hsbMisTime.Cursor = System.Windows.Forms.Cursors.Default
        Me.hsbMisTime.Location = New System.Drawing.Point(384, 8)
        Me.hsbMisTime.Maximum = 109
        Me.hsbMisTime.Name = "hsbMisTime"
        Me.hsbMisTime.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.hsbMisTime.Size = New System.Drawing.Size(136, 17)
        Me.hsbMisTime.TabIndex = 2
        Me.hsbMisTime.TabStop = True
        Me.hsbMisTime.Value = 10
        '
        'hsbThisPrev
        '
        Me.hsbThisPrev.Cursor = System.Windows.Forms.Cursors.Default
        Me.hsbThisPrev.Location = New System.Drawing.Point(384, 32)
        Me.hsbThisPrev.Maximum = 109
        Me.hsbThisPrev.Name = "hsbThisPrev"
        Me.hsbThisPrev.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.hsbThisPrev.Size = New System.Drawing.Size(136, 17)
        Me.hsbThisPrev.TabIndex = 1
        Me.hsbThisPrev.TabStop = True
        Me.hsbThisPrev.Value = 60
        '
        'lblShareCapt1
        '
        Me.lblShareCapt1.AutoSize = True
        Me.lblShareCapt1.BackColor = System.Drawing.SystemColors.Control
        Me.lblShareCapt1.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblShareCapt1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblShareCapt1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblShareCapt1.Location = New System.Drawing.Point(0, 8)
        Me.lblShareCapt1.Name = "lblShareCapt1"
        Me.lblShareCapt1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblShareCapt1.Size = New System.Drawing.Size(281, 14)
        Me.lblShareCapt1.TabIndex = 8
        Me.lblShareCapt1.Text = "Die Lektionswertung eines Eintrags besteht aus:§01151§"
        '
        'lblMisShare
        '
        Me.lblMisShare.BackColor = System.Drawing.SystemColors.Control
        Me.lblMisShare.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblMisShare.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMisShare.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblMisShare.Location = New System.Drawing.Point(256, 8)
        Me.lblMisShare.Name = "lblMisShare"
        Me.lblMisShare.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblMisShare.Size = New System.Drawing.Size(124, 17)
        Me.lblMisShare.TabIndex = 7
        Me.lblMisShare.Text = "Fehlerquotient§01152§"
        Me.lblMisShare.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblTimeShare
        '
        Me.lblTimeShare.AutoSize = True
        Me.lblTimeShare.BackColor = System.Drawing.SystemColors.Control
        Me.lblTimeShare.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblTimeShare.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTimeShare.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblTimeShare.Location = New System.Drawing.Point(528, 8)
        Me.lblTimeShare.Name = "lblTimeShare"
        Me.lblTimeShare.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblTimeShare.Size = New System.Drawing.Size(140, 14)
        Me.lblTimeShare.TabIndex = 6
        Me.lblTimeShare.Text = "Beantwortungszeit§01153§"
        '
        'lblShareCapt2
        '
        Me.lblShareCapt2.AutoSize = True
        Me.lblShareCapt2.BackColor = System.Drawing.SystemColors.Control
        Me.lblShareCapt2.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblShareCapt2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblShareCapt2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblShareCapt2.Location = New System.Drawing.Point(0, 32)
        Me.lblShareCapt2.Name = "lblShareCapt2"
        Me.lblShareCapt2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblShareCapt2.Size = New System.Drawing.Size(273, 14)
        Me.lblShareCapt2.TabIndex = 5
        Me.lblShareCapt2.Text = "In die Gesamtwertung des Eintrags fließen ein:§01154§"
        '
        'lblThisShare
        '
        Me.lblThisShare.BackColor = System.Drawing.SystemColors.Control
        Me.lblThisShare.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblThisShare.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblThisShare.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblThisShare.Location = New System.Drawing.Point(256, 32)
        Me.lblThisShare.Name = "lblThisShare"
        Me.lblThisShare.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblThisShare.Size = New System.Drawing.Size(124, 17)
        Me.lblThisShare.TabIndex = 4
        Me.lblThisShare.Text = "diese Lektion§01155§"
        Me.lblThisShare.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblPrevShare
        '
        Me.lblPrevShare.AutoSize = True
        Me.lblPrevShare.BackColor = System.Drawing.SystemColors.Control
        Me.lblPrevShare.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPrevShare.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPrevShare.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblPrevShare.Location = New System.Drawing.Point(528, 32)
        Me.lblPrevShare.Name = "lblPrevShare"
        Me.lblPrevShare.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPrevShare.Size = New System.Drawing.Size(133, 14)
        Me.lblPrevShare.TabIndex = 3
        Me.lblPrevShare.Text = "frühere Lektionen§01156§"
        '
        'cmdOK
        '
        Me.cmdOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdOK.BackColor = System.Drawing.SystemColors.Control
        Me.cmdOK.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdOK.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdOK.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdOK.Location = New System.Drawing.Point(688, 488)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdOK.Size = New System.Drawing.Size(80, 25)
        Me.cmdOK.TabIndex = 66
        Me.cmdOK.Text = "&OK§01157§"
        Me.cmdOK.UseVisualStyleBackColor = False
        '
        'pnlSettings
        '
        Me.pnlSettings.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.pnlSettings.Controls.Add(Me.lblThisShare)
        Me.pnlSettings.Controls.Add(Me.lblMisShare)
        Me.pnlSettings.Controls.Add(Me.lblShareCapt1)
        Me.pnlSettings.Controls.Add(Me.lblPrevShare)
        Me.pnlSettings.Controls.Add(Me.hsbThisPrev)
        Me.pnlSettings.Controls.Add(Me.hsbMisTime)
        Me.pnlSettings.Controls.Add(Me.lblTimeShare)
        Me.pnlSettings.Controls.Add(Me.lblShareCapt2)
        Me.pnlSettings.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.pnlSettings.Location = New System.Drawing.Point(24, 464)
        Me.pnlSettings.Name = "pnlSettings"
        Me.pnlSettings.Size = New System.Drawing.Size(736, 56)
        Me.pnlSettings.TabIndex = 67
        '
        'picHint
        '
        Me.picHint.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.picHint.Cursor = System.Windows.Forms.Cursors.Default
        Me.picHint.Location = New System.Drawing.Point(771, 6)
        Me.picHint.Name = "picHint"
        Me.picHint.Size = New System.Drawing.Size(16, 16)
        Me.picHint.TabIndex = 68
        Me.picHint.TabStop = False
        '
        'cmdEvalDirToClipboard
        '
        Me.cmdEvalDirToClipboard.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdEvalDirToClipboard.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdEvalDirToClipboard.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdEvalDirToClipboard.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdEvalDirToClipboard.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdEvalDirToClipboard.Location = New System.Drawing.Point(714, 7)
        Me.cmdEvalDirToClipboard.Name = "cmdEvalDirToClipboard"
        Me.cmdEvalDirToClipboard.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdEvalDirToClipboard.Size = New System.Drawing.Size(20, 20)
        Me.cmdEvalDirToClipboard.TabIndex = 69
        Me.cmdEvalDirToClipboard.Text = "C"
        Me.ToolTip1.SetToolTip(Me.cmdEvalDirToClipboard, "Tabelle in Zwischenablage kopieren§09791§")
        Me.cmdEvalDirToClipboard.UseVisualStyleBackColor = False
        '
        'frmEvaluate
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(784, 530)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.picHint)
        Me.Controls.Add(Me.tabEval)
        Me.Controls.Add(Me.pnlSettings)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.ForeColor = System.Drawing.SystemColors.WindowText
        Me.HelpButton = True
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(-4, -4)
        Me.MaximumSize = New System.Drawing.Size(800, 2000)
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(800, 568)
        Me.Name = "frmEvaluate"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.tabEval.ResumeLayout(False)
        Me.tpgGeneral.ResumeLayout(False)
        Me.tpgGeneral.PerformLayout()
        CType(Me.picDiagram_1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picDiagram_0, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpgDetailed.ResumeLayout(False)
        CType(Me.picEvalDir, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlSettings.ResumeLayout(False)
        Me.pnlSettings.PerformLayout()
        CType(Me.picHint, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
