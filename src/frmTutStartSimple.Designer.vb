<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmTutStartSimple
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
        Me.cmdSelNothing = New System.Windows.Forms.Button()
        Me.cmdSelAll = New System.Windows.Forms.Button()
        Me.lblModel = New System.Windows.Forms.Label()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.cmdOK = New System.Windows.Forms.Button()
        Me.txtEndDate = New System.Windows.Forms.TextBox()
        Me.txtVocsPerDay = New System.Windows.Forms.TextBox()
        Me.lblVocsPerDayUnit = New System.Windows.Forms.Label()
        Me.lblNewVocsPerDayUnit = New System.Windows.Forms.Label()
        Me.cboModel = New System.Windows.Forms.ComboBox()
        Me.lblInfo = New System.Windows.Forms.Label()
        Me.pnlNewVocsPerDay = New System.Windows.Forms.Panel()
        Me.lblNewVocsPerDayTo = New System.Windows.Forms.Label()
        Me.txtNewVocsPerDayMin = New System.Windows.Forms.TextBox()
        Me.txtNewVocsPerDayMax = New System.Windows.Forms.TextBox()
        Me.lblChapDirTitle = New System.Windows.Forms.Label()
        Me.vsbChapDir = New System.Windows.Forms.VScrollBar()
        Me.picChapDir = New System.Windows.Forms.PictureBox()
        Me.pnlModel = New System.Windows.Forms.Panel()
        Me.pnlNewVocsPerDay.SuspendLayout()
        CType(Me.picChapDir, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlModel.SuspendLayout()
        Me.SuspendLayout()
        '
        'ToolTip1
        '
        '
        'cmdSelNothing
        '
        Me.cmdSelNothing.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdSelNothing.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdSelNothing.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdSelNothing.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSelNothing.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdSelNothing.Location = New System.Drawing.Point(568, 18)
        Me.cmdSelNothing.Name = "cmdSelNothing"
        Me.cmdSelNothing.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdSelNothing.Size = New System.Drawing.Size(72, 23)
        Me.cmdSelNothing.TabIndex = 2
        Me.cmdSelNothing.Text = "ni&chts {{auswählen}}§08783§"
        Me.ToolTip1.SetToolTip(Me.cmdSelNothing, "Auswahl löschen§08784§")
        Me.cmdSelNothing.UseVisualStyleBackColor = False
        '
        'cmdSelAll
        '
        Me.cmdSelAll.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdSelAll.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdSelAll.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdSelAll.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
        Me.cmdSelAll.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdSelAll.Location = New System.Drawing.Point(496, 18)
        Me.cmdSelAll.Name = "cmdSelAll"
        Me.cmdSelAll.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdSelAll.Size = New System.Drawing.Size(72, 23)
        Me.cmdSelAll.TabIndex = 1
        Me.cmdSelAll.Text = "&alles {{auswählen}}§08785§"
        Me.ToolTip1.SetToolTip(Me.cmdSelAll, "Alles auswählen§08786§")
        Me.cmdSelAll.UseVisualStyleBackColor = False
        '
        'lblModel
        '
        Me.lblModel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblModel.AutoSize = True
        Me.lblModel.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
        Me.lblModel.Location = New System.Drawing.Point(8, 4)
        Me.lblModel.Name = "lblModel"
        Me.lblModel.Size = New System.Drawing.Size(376, 16)
        Me.lblModel.TabIndex = 0
        Me.lblModel.Text = "Wie möchten Sie diese V+n{{vocabulary}} lernen?§08394§"
        '
        'cmdCancel
        '
        Me.cmdCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdCancel.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdCancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCancel.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCancel.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdCancel.Location = New System.Drawing.Point(553, 472)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdCancel.Size = New System.Drawing.Size(88, 25)
        Me.cmdCancel.TabIndex = 6
        Me.cmdCancel.Text = "&Abbrechen§08395§"
        Me.cmdCancel.UseVisualStyleBackColor = False
        '
        'cmdOK
        '
        Me.cmdOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdOK.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdOK.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdOK.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
        Me.cmdOK.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdOK.Location = New System.Drawing.Point(457, 472)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdOK.Size = New System.Drawing.Size(88, 25)
        Me.cmdOK.TabIndex = 5
        Me.cmdOK.Text = "&OK§08396§"
        Me.cmdOK.UseVisualStyleBackColor = False
        '
        'txtEndDate
        '
        Me.txtEndDate.AcceptsReturn = True
        Me.txtEndDate.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.txtEndDate.BackColor = System.Drawing.SystemColors.Window
        Me.txtEndDate.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtEndDate.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.txtEndDate.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtEndDate.Location = New System.Drawing.Point(520, 31)
        Me.txtEndDate.MaxLength = 0
        Me.txtEndDate.Name = "txtEndDate"
        Me.txtEndDate.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtEndDate.Size = New System.Drawing.Size(96, 20)
        Me.txtEndDate.TabIndex = 2
        Me.txtEndDate.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtEndDate.Visible = False
        '
        'txtVocsPerDay
        '
        Me.txtVocsPerDay.AcceptsReturn = True
        Me.txtVocsPerDay.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.txtVocsPerDay.BackColor = System.Drawing.SystemColors.Window
        Me.txtVocsPerDay.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtVocsPerDay.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtVocsPerDay.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtVocsPerDay.Location = New System.Drawing.Point(520, 32)
        Me.txtVocsPerDay.MaxLength = 0
        Me.txtVocsPerDay.Name = "txtVocsPerDay"
        Me.txtVocsPerDay.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtVocsPerDay.Size = New System.Drawing.Size(41, 20)
        Me.txtVocsPerDay.TabIndex = 4
        Me.txtVocsPerDay.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtVocsPerDay.Visible = False
        '
        'lblVocsPerDayUnit
        '
        Me.lblVocsPerDayUnit.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblVocsPerDayUnit.AutoSize = True
        Me.lblVocsPerDayUnit.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblVocsPerDayUnit.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblVocsPerDayUnit.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblVocsPerDayUnit.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblVocsPerDayUnit.Location = New System.Drawing.Point(568, 35)
        Me.lblVocsPerDayUnit.Name = "lblVocsPerDayUnit"
        Me.lblVocsPerDayUnit.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblVocsPerDayUnit.Size = New System.Drawing.Size(102, 14)
        Me.lblVocsPerDayUnit.TabIndex = 5
        Me.lblVocsPerDayUnit.Text = "&V+einträge§08397§"
        '
        'lblNewVocsPerDayUnit
        '
        Me.lblNewVocsPerDayUnit.AutoSize = True
        Me.lblNewVocsPerDayUnit.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblNewVocsPerDayUnit.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblNewVocsPerDayUnit.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNewVocsPerDayUnit.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblNewVocsPerDayUnit.Location = New System.Drawing.Point(119, 4)
        Me.lblNewVocsPerDayUnit.Name = "lblNewVocsPerDayUnit"
        Me.lblNewVocsPerDayUnit.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblNewVocsPerDayUnit.Size = New System.Drawing.Size(129, 14)
        Me.lblNewVocsPerDayUnit.TabIndex = 3
        Me.lblNewVocsPerDayUnit.Text = "neue V+einträge§08398§"
        '
        'cboModel
        '
        Me.cboModel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cboModel.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboModel.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.cboModel.FormattingEnabled = True
        Me.cboModel.Location = New System.Drawing.Point(8, 32)
        Me.cboModel.Name = "cboModel"
        Me.cboModel.Size = New System.Drawing.Size(504, 22)
        Me.cboModel.TabIndex = 1
        '
        'lblInfo
        '
        Me.lblInfo.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblInfo.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.lblInfo.Location = New System.Drawing.Point(8, 64)
        Me.lblInfo.Name = "lblInfo"
        Me.lblInfo.Size = New System.Drawing.Size(633, 32)
        Me.lblInfo.TabIndex = 4
        '
        'pnlNewVocsPerDay
        '
        Me.pnlNewVocsPerDay.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlNewVocsPerDay.Controls.Add(Me.lblNewVocsPerDayTo)
        Me.pnlNewVocsPerDay.Controls.Add(Me.txtNewVocsPerDayMin)
        Me.pnlNewVocsPerDay.Controls.Add(Me.txtNewVocsPerDayMax)
        Me.pnlNewVocsPerDay.Controls.Add(Me.lblNewVocsPerDayUnit)
        Me.pnlNewVocsPerDay.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.pnlNewVocsPerDay.Location = New System.Drawing.Point(520, 31)
        Me.pnlNewVocsPerDay.Name = "pnlNewVocsPerDay"
        Me.pnlNewVocsPerDay.Size = New System.Drawing.Size(134, 22)
        Me.pnlNewVocsPerDay.TabIndex = 2
        Me.pnlNewVocsPerDay.Visible = False
        '
        'lblNewVocsPerDayTo
        '
        Me.lblNewVocsPerDayTo.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblNewVocsPerDayTo.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblNewVocsPerDayTo.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNewVocsPerDayTo.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblNewVocsPerDayTo.Location = New System.Drawing.Point(42, 4)
        Me.lblNewVocsPerDayTo.Name = "lblNewVocsPerDayTo"
        Me.lblNewVocsPerDayTo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblNewVocsPerDayTo.Size = New System.Drawing.Size(29, 17)
        Me.lblNewVocsPerDayTo.TabIndex = 1
        Me.lblNewVocsPerDayTo.Text = "{{X}} bis {{Y V+einträge}}§08399§"
        Me.lblNewVocsPerDayTo.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'txtNewVocsPerDayMin
        '
        Me.txtNewVocsPerDayMin.AcceptsReturn = True
        Me.txtNewVocsPerDayMin.BackColor = System.Drawing.SystemColors.Window
        Me.txtNewVocsPerDayMin.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtNewVocsPerDayMin.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNewVocsPerDayMin.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtNewVocsPerDayMin.Location = New System.Drawing.Point(0, 1)
        Me.txtNewVocsPerDayMin.MaxLength = 0
        Me.txtNewVocsPerDayMin.Name = "txtNewVocsPerDayMin"
        Me.txtNewVocsPerDayMin.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtNewVocsPerDayMin.Size = New System.Drawing.Size(41, 20)
        Me.txtNewVocsPerDayMin.TabIndex = 0
        Me.txtNewVocsPerDayMin.Text = "5"
        Me.txtNewVocsPerDayMin.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtNewVocsPerDayMax
        '
        Me.txtNewVocsPerDayMax.AcceptsReturn = True
        Me.txtNewVocsPerDayMax.BackColor = System.Drawing.SystemColors.Window
        Me.txtNewVocsPerDayMax.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtNewVocsPerDayMax.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNewVocsPerDayMax.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtNewVocsPerDayMax.Location = New System.Drawing.Point(72, 1)
        Me.txtNewVocsPerDayMax.MaxLength = 0
        Me.txtNewVocsPerDayMax.Name = "txtNewVocsPerDayMax"
        Me.txtNewVocsPerDayMax.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtNewVocsPerDayMax.Size = New System.Drawing.Size(41, 20)
        Me.txtNewVocsPerDayMax.TabIndex = 2
        Me.txtNewVocsPerDayMax.Text = "25"
        Me.txtNewVocsPerDayMax.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblChapDirTitle
        '
        Me.lblChapDirTitle.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblChapDirTitle.AutoSize = True
        Me.lblChapDirTitle.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
        Me.lblChapDirTitle.Location = New System.Drawing.Point(16, 20)
        Me.lblChapDirTitle.Name = "lblChapDirTitle"
        Me.lblChapDirTitle.Size = New System.Drawing.Size(482, 16)
        Me.lblChapDirTitle.TabIndex = 0
        Me.lblChapDirTitle.Text = "Was möchten Sie im Laufe der nächsten Wochen / Monate lernen?§08787§"
        '
        'vsbChapDir
        '
        Me.vsbChapDir.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.vsbChapDir.Cursor = System.Windows.Forms.Cursors.Default
        Me.vsbChapDir.LargeChange = 1
        Me.vsbChapDir.Location = New System.Drawing.Point(624, 48)
        Me.vsbChapDir.Maximum = 32767
        Me.vsbChapDir.Minimum = 1
        Me.vsbChapDir.Name = "vsbChapDir"
        Me.vsbChapDir.Size = New System.Drawing.Size(14, 312)
        Me.vsbChapDir.TabIndex = 3
        Me.vsbChapDir.TabStop = True
        Me.vsbChapDir.Value = 1
        Me.vsbChapDir.Visible = False
        '
        'picChapDir
        '
        Me.picChapDir.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.picChapDir.BackColor = System.Drawing.SystemColors.Window
        Me.picChapDir.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.picChapDir.Cursor = System.Windows.Forms.Cursors.Default
        Me.picChapDir.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.picChapDir.ForeColor = System.Drawing.SystemColors.WindowText
        Me.picChapDir.Location = New System.Drawing.Point(16, 48)
        Me.picChapDir.Name = "picChapDir"
        Me.picChapDir.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.picChapDir.Size = New System.Drawing.Size(608, 312)
        Me.picChapDir.TabIndex = 87
        Me.picChapDir.TabStop = False
        '
        'pnlModel
        '
        Me.pnlModel.Controls.Add(Me.lblInfo)
        Me.pnlModel.Controls.Add(Me.cboModel)
        Me.pnlModel.Controls.Add(Me.lblModel)
        Me.pnlModel.Controls.Add(Me.pnlNewVocsPerDay)
        Me.pnlModel.Controls.Add(Me.lblVocsPerDayUnit)
        Me.pnlModel.Controls.Add(Me.txtVocsPerDay)
        Me.pnlModel.Controls.Add(Me.txtEndDate)
        Me.pnlModel.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.pnlModel.Location = New System.Drawing.Point(8, 368)
        Me.pnlModel.Name = "pnlModel"
        Me.pnlModel.Size = New System.Drawing.Size(648, 104)
        Me.pnlModel.TabIndex = 4
        Me.pnlModel.Visible = False
        '
        'frmTutStartSimple
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.BackColor = System.Drawing.SystemColors.Highlight
        Me.ClientSize = New System.Drawing.Size(658, 513)
        Me.Controls.Add(Me.pnlModel)
        Me.Controls.Add(Me.cmdSelNothing)
        Me.Controls.Add(Me.cmdSelAll)
        Me.Controls.Add(Me.vsbChapDir)
        Me.Controls.Add(Me.picChapDir)
        Me.Controls.Add(Me.lblChapDirTitle)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdOK)
        Me.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.HelpButton = True
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmTutStartSimple"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = ""
        Me.pnlNewVocsPerDay.ResumeLayout(False)
        Me.pnlNewVocsPerDay.PerformLayout()
        CType(Me.picChapDir, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlModel.ResumeLayout(False)
        Me.pnlModel.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents lblModel As System.Windows.Forms.Label
    Public WithEvents cmdCancel As System.Windows.Forms.Button
    Public WithEvents cmdOK As System.Windows.Forms.Button
    Public WithEvents txtEndDate As System.Windows.Forms.TextBox
    Public WithEvents txtVocsPerDay As System.Windows.Forms.TextBox
    Public WithEvents lblVocsPerDayUnit As System.Windows.Forms.Label
    Public WithEvents lblNewVocsPerDayUnit As System.Windows.Forms.Label
    Friend WithEvents cboModel As System.Windows.Forms.ComboBox
    Friend WithEvents lblInfo As System.Windows.Forms.Label
    Friend WithEvents pnlNewVocsPerDay As System.Windows.Forms.Panel
    Public WithEvents lblNewVocsPerDayTo As System.Windows.Forms.Label
    Public WithEvents txtNewVocsPerDayMin As System.Windows.Forms.TextBox
    Public WithEvents txtNewVocsPerDayMax As System.Windows.Forms.TextBox
    Friend WithEvents lblChapDirTitle As System.Windows.Forms.Label
    Public WithEvents vsbChapDir As System.Windows.Forms.VScrollBar
    Public WithEvents picChapDir As System.Windows.Forms.PictureBox
    Public WithEvents cmdSelNothing As System.Windows.Forms.Button
    Public WithEvents cmdSelAll As System.Windows.Forms.Button
    Friend WithEvents pnlModel As System.Windows.Forms.Panel

End Class
