<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDBCat
    Inherits System.Windows.Forms.Form

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    Public ToolTip1 As System.Windows.Forms.ToolTip
    Public WithEvents chkDesc As System.Windows.Forms.CheckBox
    Public WithEvents cmdEmpty As System.Windows.Forms.Button
    Public WithEvents cmdAlphabet As System.Windows.Forms.Button
    Public WithEvents txtEmpty As System.Windows.Forms.TextBox
    Public WithEvents cmdSplit As System.Windows.Forms.Button
    Public WithEvents txtSplit As System.Windows.Forms.TextBox
    Public WithEvents txtSplitTitle As System.Windows.Forms.TextBox
    Public WithEvents cmdSort As System.Windows.Forms.Button
    Public WithEvents cmdMerge As System.Windows.Forms.Button
    Public WithEvents lblSortCapt As System.Windows.Forms.Label
    Public WithEvents lblSortTitle As System.Windows.Forms.Label
    Public WithEvents lblSplitCapt2 As System.Windows.Forms.Label
    Public WithEvents lblSplitTitleCapt As System.Windows.Forms.Label
    Public WithEvents lblSplit As System.Windows.Forms.Label
    Public WithEvents lblSplitCapt As System.Windows.Forms.Label
    Public WithEvents pnlSplit As System.Windows.Forms.Panel
    Public WithEvents cmdCount As System.Windows.Forms.Button
    Public WithEvents cmdWrite As System.Windows.Forms.Button
    Public WithEvents cmdReject As System.Windows.Forms.Button
    Public WithEvents cmdOK As System.Windows.Forms.Button
    Public WithEvents cmdCopy As System.Windows.Forms.Button
    Public WithEvents cmdDelete As System.Windows.Forms.Button
    Public WithEvents cmdPaste As System.Windows.Forms.Button
    Public WithEvents cmdCut As System.Windows.Forms.Button
    Public WithEvents cmdMoveDown As System.Windows.Forms.Button
    Public WithEvents txtMove As System.Windows.Forms.TextBox
    Public WithEvents cmdMoveUp As System.Windows.Forms.Button
    Public WithEvents cboCat As System.Windows.Forms.ComboBox
    Public WithEvents lblEmpty As System.Windows.Forms.Label
    Public WithEvents lblChanged As System.Windows.Forms.Label
    Public WithEvents lblClipboard As System.Windows.Forms.Label
    Public WithEvents lblEdit As System.Windows.Forms.Label
    Public WithEvents lblMovePos As System.Windows.Forms.Label
    Friend WithEvents dgvCat As System.Windows.Forms.DataGridView
    Public WithEvents lblMove As System.Windows.Forms.Label

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.chkDesc = New System.Windows.Forms.CheckBox()
        Me.cmdEmpty = New System.Windows.Forms.Button()
        Me.cmdAlphabet = New System.Windows.Forms.Button()
        Me.txtEmpty = New System.Windows.Forms.TextBox()
        Me.pnlSplit = New System.Windows.Forms.Panel()
        Me.lblSplitCapt2 = New System.Windows.Forms.Label()
        Me.txtSplit = New System.Windows.Forms.TextBox()
        Me.txtSplitTitle = New System.Windows.Forms.TextBox()
        Me.lblSortCapt = New System.Windows.Forms.Label()
        Me.cmdSplit = New System.Windows.Forms.Button()
        Me.cmdSort = New System.Windows.Forms.Button()
        Me.cmdMerge = New System.Windows.Forms.Button()
        Me.lblSortTitle = New System.Windows.Forms.Label()
        Me.lblSplitTitleCapt = New System.Windows.Forms.Label()
        Me.lblSplit = New System.Windows.Forms.Label()
        Me.lblSplitCapt = New System.Windows.Forms.Label()
        Me.cmdCount = New System.Windows.Forms.Button()
        Me.cmdWrite = New System.Windows.Forms.Button()
        Me.cmdReject = New System.Windows.Forms.Button()
        Me.cmdOK = New System.Windows.Forms.Button()
        Me.cmdCopy = New System.Windows.Forms.Button()
        Me.cmdDelete = New System.Windows.Forms.Button()
        Me.cmdPaste = New System.Windows.Forms.Button()
        Me.cmdCut = New System.Windows.Forms.Button()
        Me.cmdMoveDown = New System.Windows.Forms.Button()
        Me.txtMove = New System.Windows.Forms.TextBox()
        Me.cmdMoveUp = New System.Windows.Forms.Button()
        Me.cboCat = New System.Windows.Forms.ComboBox()
        Me.lblEmpty = New System.Windows.Forms.Label()
        Me.lblChanged = New System.Windows.Forms.Label()
        Me.lblClipboard = New System.Windows.Forms.Label()
        Me.lblEdit = New System.Windows.Forms.Label()
        Me.lblMovePos = New System.Windows.Forms.Label()
        Me.lblMove = New System.Windows.Forms.Label()
        Me.dgvCat = New System.Windows.Forms.DataGridView()
        Me.pnlSplit.SuspendLayout()
        CType(Me.dgvCat, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'chkDesc
        '
        Me.chkDesc.AutoSize = True
        Me.chkDesc.BackColor = System.Drawing.SystemColors.Highlight
        Me.chkDesc.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkDesc.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkDesc.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.chkDesc.Location = New System.Drawing.Point(696, 128)
        Me.chkDesc.Name = "chkDesc"
        Me.chkDesc.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkDesc.Size = New System.Drawing.Size(111, 18)
        Me.chkDesc.TabIndex = 35
        Me.chkDesc.Text = "Abwärts§00499§"
        Me.chkDesc.UseVisualStyleBackColor = False
        '
        'cmdEmpty
        '
        Me.cmdEmpty.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdEmpty.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdEmpty.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdEmpty.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdEmpty.Location = New System.Drawing.Point(544, 150)
        Me.cmdEmpty.Name = "cmdEmpty"
        Me.cmdEmpty.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdEmpty.Size = New System.Drawing.Size(144, 25)
        Me.cmdEmpty.TabIndex = 10
        Me.cmdEmpty.Text = "&Leerzeilen einfügen§00500§"
        Me.cmdEmpty.UseVisualStyleBackColor = False
        '
        'cmdAlphabet
        '
        Me.cmdAlphabet.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdAlphabet.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdAlphabet.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdAlphabet.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdAlphabet.Location = New System.Drawing.Point(544, 124)
        Me.cmdAlphabet.Name = "cmdAlphabet"
        Me.cmdAlphabet.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdAlphabet.Size = New System.Drawing.Size(144, 25)
        Me.cmdAlphabet.TabIndex = 9
        Me.cmdAlphabet.Text = "Alphabetisch sortieren§00501§"
        Me.cmdAlphabet.UseVisualStyleBackColor = False
        '
        'txtEmpty
        '
        Me.txtEmpty.AcceptsReturn = True
        Me.txtEmpty.BackColor = System.Drawing.SystemColors.Window
        Me.txtEmpty.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtEmpty.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtEmpty.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtEmpty.Location = New System.Drawing.Point(696, 153)
        Me.txtEmpty.MaxLength = 0
        Me.txtEmpty.Name = "txtEmpty"
        Me.txtEmpty.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtEmpty.Size = New System.Drawing.Size(41, 20)
        Me.txtEmpty.TabIndex = 11
        Me.txtEmpty.Text = "1"
        Me.txtEmpty.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'pnlSplit
        '
        Me.pnlSplit.BackColor = System.Drawing.SystemColors.Highlight
        Me.pnlSplit.Controls.Add(Me.lblSplitCapt2)
        Me.pnlSplit.Controls.Add(Me.txtSplit)
        Me.pnlSplit.Controls.Add(Me.txtSplitTitle)
        Me.pnlSplit.Controls.Add(Me.lblSortCapt)
        Me.pnlSplit.Controls.Add(Me.cmdSplit)
        Me.pnlSplit.Controls.Add(Me.cmdSort)
        Me.pnlSplit.Controls.Add(Me.cmdMerge)
        Me.pnlSplit.Controls.Add(Me.lblSortTitle)
        Me.pnlSplit.Controls.Add(Me.lblSplitTitleCapt)
        Me.pnlSplit.Controls.Add(Me.lblSplit)
        Me.pnlSplit.Controls.Add(Me.lblSplitCapt)
        Me.pnlSplit.Cursor = System.Windows.Forms.Cursors.Default
        Me.pnlSplit.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pnlSplit.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.pnlSplit.Location = New System.Drawing.Point(544, 280)
        Me.pnlSplit.Name = "pnlSplit"
        Me.pnlSplit.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.pnlSplit.Size = New System.Drawing.Size(240, 182)
        Me.pnlSplit.TabIndex = 34
        Me.pnlSplit.Visible = False
        '
        'lblSplitCapt2
        '
        Me.lblSplitCapt2.AutoSize = True
        Me.lblSplitCapt2.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblSplitCapt2.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSplitCapt2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSplitCapt2.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblSplitCapt2.Location = New System.Drawing.Point(152, 78)
        Me.lblSplitCapt2.Name = "lblSplitCapt2"
        Me.lblSplitCapt2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSplitCapt2.Size = New System.Drawing.Size(78, 14)
        Me.lblSplitCapt2.TabIndex = 24
        Me.lblSplitCapt2.Text = "Zeilen§00506§"
        '
        'txtSplit
        '
        Me.txtSplit.AcceptsReturn = True
        Me.txtSplit.BackColor = System.Drawing.SystemColors.Window
        Me.txtSplit.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtSplit.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSplit.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtSplit.Location = New System.Drawing.Point(96, 75)
        Me.txtSplit.MaxLength = 0
        Me.txtSplit.Name = "txtSplit"
        Me.txtSplit.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtSplit.Size = New System.Drawing.Size(41, 20)
        Me.txtSplit.TabIndex = 23
        Me.txtSplit.Text = "2"
        Me.txtSplit.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtSplitTitle
        '
        Me.txtSplitTitle.AcceptsReturn = True
        Me.txtSplitTitle.BackColor = System.Drawing.SystemColors.Window
        Me.txtSplitTitle.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtSplitTitle.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSplitTitle.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtSplitTitle.Location = New System.Drawing.Point(96, 99)
        Me.txtSplitTitle.MaxLength = 0
        Me.txtSplitTitle.Name = "txtSplitTitle"
        Me.txtSplitTitle.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtSplitTitle.Size = New System.Drawing.Size(137, 20)
        Me.txtSplitTitle.TabIndex = 26
        '
        'lblSortCapt
        '
        Me.lblSortCapt.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblSortCapt.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSortCapt.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSortCapt.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblSortCapt.Location = New System.Drawing.Point(96, 126)
        Me.lblSortCapt.Name = "lblSortCapt"
        Me.lblSortCapt.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSortCapt.Size = New System.Drawing.Size(143, 49)
        Me.lblSortCapt.TabIndex = 29
        '
        'cmdSplit
        '
        Me.cmdSplit.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdSplit.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdSplit.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSplit.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdSplit.Location = New System.Drawing.Point(0, 46)
        Me.cmdSplit.Name = "cmdSplit"
        Me.cmdSplit.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdSplit.Size = New System.Drawing.Size(232, 25)
        Me.cmdSplit.TabIndex = 21
        Me.cmdSplit.Text = "In &mehrere Zeilen aufteilen:§00502§"
        Me.cmdSplit.UseVisualStyleBackColor = False
        '
        'cmdSort
        '
        Me.cmdSort.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdSort.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdSort.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSort.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdSort.Location = New System.Drawing.Point(8, 146)
        Me.cmdSort.Name = "cmdSort"
        Me.cmdSort.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdSort.Size = New System.Drawing.Size(64, 24)
        Me.cmdSort.TabIndex = 28
        Me.cmdSort.Text = "Ändern§00503§"
        Me.cmdSort.UseVisualStyleBackColor = False
        '
        'cmdMerge
        '
        Me.cmdMerge.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdMerge.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdMerge.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdMerge.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdMerge.Location = New System.Drawing.Point(0, 20)
        Me.cmdMerge.Name = "cmdMerge"
        Me.cmdMerge.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdMerge.Size = New System.Drawing.Size(232, 25)
        Me.cmdMerge.TabIndex = 20
        Me.cmdMerge.Text = "Zu einer Zeile &zusammenfügen§00504§"
        Me.cmdMerge.UseVisualStyleBackColor = False
        '
        'lblSortTitle
        '
        Me.lblSortTitle.AutoSize = True
        Me.lblSortTitle.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblSortTitle.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSortTitle.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSortTitle.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblSortTitle.Location = New System.Drawing.Point(8, 126)
        Me.lblSortTitle.Name = "lblSortTitle"
        Me.lblSortTitle.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSortTitle.Size = New System.Drawing.Size(102, 14)
        Me.lblSortTitle.TabIndex = 27
        Me.lblSortTitle.Text = "Sortierung:§00505§"
        '
        'lblSplitTitleCapt
        '
        Me.lblSplitTitleCapt.AutoSize = True
        Me.lblSplitTitleCapt.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblSplitTitleCapt.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSplitTitleCapt.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSplitTitleCapt.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblSplitTitleCapt.Location = New System.Drawing.Point(8, 102)
        Me.lblSplitTitleCapt.Name = "lblSplitTitleCapt"
        Me.lblSplitTitleCapt.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSplitTitleCapt.Size = New System.Drawing.Size(114, 14)
        Me.lblSplitTitleCapt.TabIndex = 25
        Me.lblSplitTitleCapt.Text = "Bes&chriftung:§00507§"
        '
        'lblSplit
        '
        Me.lblSplit.AutoSize = True
        Me.lblSplit.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblSplit.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSplit.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSplit.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblSplit.Location = New System.Drawing.Point(0, 0)
        Me.lblSplit.Name = "lblSplit"
        Me.lblSplit.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSplit.Size = New System.Drawing.Size(190, 14)
        Me.lblSplit.TabIndex = 19
        Me.lblSplit.Text = "Anzahl der Zeilen ändern:§00508§"
        '
        'lblSplitCapt
        '
        Me.lblSplitCapt.AutoSize = True
        Me.lblSplitCapt.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblSplitCapt.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSplitCapt.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSplitCapt.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblSplitCapt.Location = New System.Drawing.Point(8, 78)
        Me.lblSplitCapt.Name = "lblSplitCapt"
        Me.lblSplitCapt.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSplitCapt.Size = New System.Drawing.Size(86, 14)
        Me.lblSplitCapt.TabIndex = 22
        Me.lblSplitCapt.Text = "Anzahl:§00509§"
        '
        'cmdCount
        '
        Me.cmdCount.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdCount.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCount.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCount.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdCount.Location = New System.Drawing.Point(544, 288)
        Me.cmdCount.Name = "cmdCount"
        Me.cmdCount.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdCount.Size = New System.Drawing.Size(232, 24)
        Me.cmdCount.TabIndex = 18
        Me.cmdCount.Text = "Spalte 'Anzahl' aktualisieren§00510§"
        Me.cmdCount.UseVisualStyleBackColor = False
        Me.cmdCount.Visible = False
        '
        'cmdWrite
        '
        Me.cmdWrite.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdWrite.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdWrite.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdWrite.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdWrite.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdWrite.Location = New System.Drawing.Point(664, 500)
        Me.cmdWrite.Name = "cmdWrite"
        Me.cmdWrite.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdWrite.Size = New System.Drawing.Size(112, 25)
        Me.cmdWrite.TabIndex = 32
        Me.cmdWrite.Text = "&Übernehmen§00511§"
        Me.cmdWrite.UseVisualStyleBackColor = False
        Me.cmdWrite.Visible = False
        '
        'cmdReject
        '
        Me.cmdReject.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdReject.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdReject.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdReject.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdReject.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdReject.Location = New System.Drawing.Point(544, 500)
        Me.cmdReject.Name = "cmdReject"
        Me.cmdReject.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdReject.Size = New System.Drawing.Size(112, 25)
        Me.cmdReject.TabIndex = 31
        Me.cmdReject.Text = "Ver&werfen§00512§"
        Me.cmdReject.UseVisualStyleBackColor = False
        Me.cmdReject.Visible = False
        '
        'cmdOK
        '
        Me.cmdOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdOK.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdOK.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdOK.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdOK.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdOK.Location = New System.Drawing.Point(656, 500)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdOK.Size = New System.Drawing.Size(112, 25)
        Me.cmdOK.TabIndex = 33
        Me.cmdOK.Text = "&OK§00513§"
        Me.cmdOK.UseVisualStyleBackColor = False
        '
        'cmdCopy
        '
        Me.cmdCopy.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdCopy.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCopy.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCopy.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdCopy.Location = New System.Drawing.Point(664, 74)
        Me.cmdCopy.Name = "cmdCopy"
        Me.cmdCopy.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdCopy.Size = New System.Drawing.Size(114, 25)
        Me.cmdCopy.TabIndex = 7
        Me.cmdCopy.Text = "&Kopieren§00514§"
        Me.cmdCopy.UseVisualStyleBackColor = False
        '
        'cmdDelete
        '
        Me.cmdDelete.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdDelete.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdDelete.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdDelete.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdDelete.Location = New System.Drawing.Point(664, 48)
        Me.cmdDelete.Name = "cmdDelete"
        Me.cmdDelete.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdDelete.Size = New System.Drawing.Size(114, 25)
        Me.cmdDelete.TabIndex = 5
        Me.cmdDelete.Text = "L&öschen§00515§"
        Me.cmdDelete.UseVisualStyleBackColor = False
        '
        'cmdPaste
        '
        Me.cmdPaste.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdPaste.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdPaste.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdPaste.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdPaste.Location = New System.Drawing.Point(544, 74)
        Me.cmdPaste.Name = "cmdPaste"
        Me.cmdPaste.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdPaste.Size = New System.Drawing.Size(114, 25)
        Me.cmdPaste.TabIndex = 6
        Me.cmdPaste.Text = "&Einfügen§00516§"
        Me.cmdPaste.UseVisualStyleBackColor = False
        '
        'cmdCut
        '
        Me.cmdCut.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdCut.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCut.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCut.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdCut.Location = New System.Drawing.Point(544, 48)
        Me.cmdCut.Name = "cmdCut"
        Me.cmdCut.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdCut.Size = New System.Drawing.Size(114, 25)
        Me.cmdCut.TabIndex = 4
        Me.cmdCut.Text = "Aus&schneiden§00517§"
        Me.cmdCut.UseVisualStyleBackColor = False
        '
        'cmdMoveDown
        '
        Me.cmdMoveDown.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdMoveDown.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdMoveDown.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdMoveDown.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdMoveDown.Location = New System.Drawing.Point(544, 238)
        Me.cmdMoveDown.Name = "cmdMoveDown"
        Me.cmdMoveDown.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdMoveDown.Size = New System.Drawing.Size(120, 25)
        Me.cmdMoveDown.TabIndex = 15
        Me.cmdMoveDown.Text = "Nach &unten {{bewegen}}§00518§"
        Me.cmdMoveDown.UseVisualStyleBackColor = False
        '
        'txtMove
        '
        Me.txtMove.AcceptsReturn = True
        Me.txtMove.BackColor = System.Drawing.SystemColors.Window
        Me.txtMove.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtMove.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMove.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtMove.Location = New System.Drawing.Point(672, 227)
        Me.txtMove.MaxLength = 0
        Me.txtMove.Name = "txtMove"
        Me.txtMove.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtMove.Size = New System.Drawing.Size(41, 20)
        Me.txtMove.TabIndex = 16
        Me.txtMove.Text = "1"
        Me.txtMove.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'cmdMoveUp
        '
        Me.cmdMoveUp.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdMoveUp.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdMoveUp.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdMoveUp.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdMoveUp.Location = New System.Drawing.Point(544, 212)
        Me.cmdMoveUp.Name = "cmdMoveUp"
        Me.cmdMoveUp.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdMoveUp.Size = New System.Drawing.Size(120, 25)
        Me.cmdMoveUp.TabIndex = 14
        Me.cmdMoveUp.Text = "Nach o&ben {{bewegen}}§00519§"
        Me.cmdMoveUp.UseVisualStyleBackColor = False
        '
        'cboCat
        '
        Me.cboCat.BackColor = System.Drawing.SystemColors.Window
        Me.cboCat.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboCat.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCat.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboCat.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboCat.FormattingEnabled = True
        Me.cboCat.Location = New System.Drawing.Point(24, 16)
        Me.cboCat.Name = "cboCat"
        Me.cboCat.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboCat.Size = New System.Drawing.Size(145, 22)
        Me.cboCat.TabIndex = 0
        '
        'lblEmpty
        '
        Me.lblEmpty.AutoSize = True
        Me.lblEmpty.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblEmpty.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblEmpty.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEmpty.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblEmpty.Location = New System.Drawing.Point(744, 156)
        Me.lblEmpty.Name = "lblEmpty"
        Me.lblEmpty.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblEmpty.Size = New System.Drawing.Size(72, 14)
        Me.lblEmpty.TabIndex = 12
        Me.lblEmpty.Text = "Zeile§00520§"
        '
        'lblChanged
        '
        Me.lblChanged.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblChanged.AutoSize = True
        Me.lblChanged.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblChanged.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblChanged.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblChanged.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblChanged.Location = New System.Drawing.Point(544, 480)
        Me.lblChanged.Name = "lblChanged"
        Me.lblChanged.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblChanged.Size = New System.Drawing.Size(121, 14)
        Me.lblChanged.TabIndex = 30
        Me.lblChanged.Text = "Änderungen:§00521§"
        Me.lblChanged.Visible = False
        '
        'lblClipboard
        '
        Me.lblClipboard.AutoSize = True
        Me.lblClipboard.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblClipboard.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblClipboard.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblClipboard.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblClipboard.Location = New System.Drawing.Point(544, 106)
        Me.lblClipboard.Name = "lblClipboard"
        Me.lblClipboard.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblClipboard.Size = New System.Drawing.Size(164, 14)
        Me.lblClipboard.TabIndex = 8
        Me.lblClipboard.Text = "Zwischenspeicher: leer§00522§"
        '
        'lblEdit
        '
        Me.lblEdit.AutoSize = True
        Me.lblEdit.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblEdit.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblEdit.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEdit.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblEdit.Location = New System.Drawing.Point(544, 28)
        Me.lblEdit.Name = "lblEdit"
        Me.lblEdit.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblEdit.Size = New System.Drawing.Size(225, 14)
        Me.lblEdit.TabIndex = 3
        Me.lblEdit.Text = "Ausgewählte Zeilen bearbeiten:§00523§"
        '
        'lblMovePos
        '
        Me.lblMovePos.AutoSize = True
        Me.lblMovePos.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblMovePos.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblMovePos.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMovePos.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblMovePos.Location = New System.Drawing.Point(728, 230)
        Me.lblMovePos.Name = "lblMovePos"
        Me.lblMovePos.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblMovePos.Size = New System.Drawing.Size(86, 14)
        Me.lblMovePos.TabIndex = 17
        Me.lblMovePos.Text = "&Position§00524§"
        '
        'lblMove
        '
        Me.lblMove.AutoSize = True
        Me.lblMove.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblMove.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblMove.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMove.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblMove.Location = New System.Drawing.Point(544, 192)
        Me.lblMove.Name = "lblMove"
        Me.lblMove.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblMove.Size = New System.Drawing.Size(234, 14)
        Me.lblMove.TabIndex = 13
        Me.lblMove.Text = "Ausgewählte Zeilen verschieben:§00525§"
        '
        'dgvCat
        '
        Me.dgvCat.AllowUserToDeleteRows = False
        Me.dgvCat.AllowUserToResizeColumns = False
        Me.dgvCat.AllowUserToResizeRows = False
        Me.dgvCat.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgvCat.BackgroundColor = System.Drawing.SystemColors.Highlight
        Me.dgvCat.BorderStyle = System.Windows.Forms.BorderStyle.None
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.FormatProvider = New System.Globalization.CultureInfo("de-DE")
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvCat.DefaultCellStyle = DataGridViewCellStyle1
        Me.dgvCat.Location = New System.Drawing.Point(24, 48)
        Me.dgvCat.Name = "dgvCat"
        Me.dgvCat.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.dgvCat.Size = New System.Drawing.Size(496, 476)
        Me.dgvCat.TabIndex = 37
        Me.dgvCat.Text = "DataGridView1"
        '
        'frmDBCat
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.BackColor = System.Drawing.SystemColors.Highlight
        Me.ClientSize = New System.Drawing.Size(794, 540)
        Me.Controls.Add(Me.dgvCat)
        Me.Controls.Add(Me.chkDesc)
        Me.Controls.Add(Me.cmdEmpty)
        Me.Controls.Add(Me.cmdAlphabet)
        Me.Controls.Add(Me.txtEmpty)
        Me.Controls.Add(Me.pnlSplit)
        Me.Controls.Add(Me.cmdCount)
        Me.Controls.Add(Me.cmdWrite)
        Me.Controls.Add(Me.cmdReject)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.cmdCopy)
        Me.Controls.Add(Me.cmdDelete)
        Me.Controls.Add(Me.cmdPaste)
        Me.Controls.Add(Me.cmdCut)
        Me.Controls.Add(Me.cmdMoveDown)
        Me.Controls.Add(Me.txtMove)
        Me.Controls.Add(Me.cmdMoveUp)
        Me.Controls.Add(Me.cboCat)
        Me.Controls.Add(Me.lblEmpty)
        Me.Controls.Add(Me.lblChanged)
        Me.Controls.Add(Me.lblClipboard)
        Me.Controls.Add(Me.lblEdit)
        Me.Controls.Add(Me.lblMovePos)
        Me.Controls.Add(Me.lblMove)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.HelpButton = True
        Me.Location = New System.Drawing.Point(3, 22)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmDBCat"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.pnlSplit.ResumeLayout(False)
        Me.pnlSplit.PerformLayout()
        CType(Me.dgvCat, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
