<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSmartMobilePreview
    Inherits System.Windows.Forms.Form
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
	Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.cmdCancel = New System.Windows.Forms.Button
        Me.picHint = New System.Windows.Forms.PictureBox
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.cmdFirst = New System.Windows.Forms.Button
        Me.cmdPrevious = New System.Windows.Forms.Button
        Me.cmdNext = New System.Windows.Forms.Button
        Me.cmdLast = New System.Windows.Forms.Button
        Me.lblTitle = New System.Windows.Forms.Label
        Me.picCanvas = New System.Windows.Forms.PictureBox
        Me.lblKeys = New System.Windows.Forms.Label
        Me.lblFolderFile = New System.Windows.Forms.Label
        Me.spcMove = New System.Windows.Forms.SplitContainer
        CType(Me.picHint, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picCanvas, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.spcMove.Panel1.SuspendLayout()
        Me.spcMove.Panel2.SuspendLayout()
        Me.spcMove.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmdCancel
        '
        Me.cmdCancel.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right
        Me.cmdCancel.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdCancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCancel.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCancel.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdCancel.Location = New System.Drawing.Point(112, 0)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdCancel.Size = New System.Drawing.Size(48, 32)
        Me.cmdCancel.TabIndex = 2
        Me.cmdCancel.Text = "&OK§08766§"
        Me.cmdCancel.UseVisualStyleBackColor = False
        '
        'picHint
        '
        Me.picHint.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right
        Me.picHint.Cursor = System.Windows.Forms.Cursors.Default
        Me.picHint.Location = New System.Drawing.Point(335, 8)
        Me.picHint.Name = "picHint"
        Me.picHint.Size = New System.Drawing.Size(16, 16)
        Me.picHint.TabIndex = 14
        Me.picHint.TabStop = False
        '
        'cmdFirst
        '
        Me.cmdFirst.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdFirst.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdFirst.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdFirst.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
        Me.cmdFirst.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdFirst.Location = New System.Drawing.Point(80, 0)
        Me.cmdFirst.Name = "cmdFirst"
        Me.cmdFirst.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdFirst.Size = New System.Drawing.Size(40, 32)
        Me.cmdFirst.TabIndex = 0
        Me.cmdFirst.Text = "|<<"
        Me.ToolTip1.SetToolTip(Me.cmdFirst, "Erstes Bild§08767§")
        Me.cmdFirst.UseVisualStyleBackColor = False
        '
        'cmdPrevious
        '
        Me.cmdPrevious.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdPrevious.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdPrevious.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdPrevious.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
        Me.cmdPrevious.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdPrevious.Location = New System.Drawing.Point(128, 0)
        Me.cmdPrevious.Name = "cmdPrevious"
        Me.cmdPrevious.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdPrevious.Size = New System.Drawing.Size(48, 32)
        Me.cmdPrevious.TabIndex = 1
        Me.cmdPrevious.Text = "<"
        Me.ToolTip1.SetToolTip(Me.cmdPrevious, "Voriges Bild§08768§")
        Me.cmdPrevious.UseVisualStyleBackColor = False
        '
        'cmdNext
        '
        Me.cmdNext.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdNext.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdNext.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdNext.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
        Me.cmdNext.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdNext.Location = New System.Drawing.Point(0, 0)
        Me.cmdNext.Name = "cmdNext"
        Me.cmdNext.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdNext.Size = New System.Drawing.Size(48, 32)
        Me.cmdNext.TabIndex = 0
        Me.cmdNext.Text = ">"
        Me.ToolTip1.SetToolTip(Me.cmdNext, "Nächstes Bild§08769§")
        Me.cmdNext.UseVisualStyleBackColor = False
        '
        'cmdLast
        '
        Me.cmdLast.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdLast.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdLast.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdLast.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
        Me.cmdLast.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdLast.Location = New System.Drawing.Point(56, 0)
        Me.cmdLast.Name = "cmdLast"
        Me.cmdLast.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdLast.Size = New System.Drawing.Size(40, 32)
        Me.cmdLast.TabIndex = 1
        Me.cmdLast.Text = ">>|"
        Me.ToolTip1.SetToolTip(Me.cmdLast, "Letztes Bild§08770§")
        Me.cmdLast.UseVisualStyleBackColor = False
        '
        'lblTitle
        '
        Me.lblTitle.AutoSize = True
        Me.lblTitle.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblTitle.Location = New System.Drawing.Point(16, 16)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(13, 14)
        Me.lblTitle.TabIndex = 0
        Me.lblTitle.Text = "#"
        '
        'picCanvas
        '
        Me.picCanvas.BackColor = System.Drawing.SystemColors.Window
        Me.picCanvas.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.picCanvas.Cursor = System.Windows.Forms.Cursors.Default
        Me.picCanvas.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.picCanvas.ForeColor = System.Drawing.SystemColors.WindowText
        Me.picCanvas.Location = New System.Drawing.Point(16, 56)
        Me.picCanvas.Name = "picCanvas"
        Me.picCanvas.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.picCanvas.Size = New System.Drawing.Size(322, 242)
        Me.picCanvas.TabIndex = 18
        Me.picCanvas.TabStop = False
        Me.picCanvas.Visible = False
        '
        'lblKeys
        '
        Me.lblKeys.AutoSize = True
        Me.lblKeys.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.lblKeys.Location = New System.Drawing.Point(16, 32)
        Me.lblKeys.Name = "lblKeys"
        Me.lblKeys.Size = New System.Drawing.Size(180, 14)
        Me.lblKeys.TabIndex = 1
        Me.lblKeys.Text = "(Bild auf / Bild ab = durchblättern)§08771§"
        Me.lblKeys.Visible = False
        '
        'lblFolderFile
        '
        Me.lblFolderFile.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblFolderFile.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.lblFolderFile.Location = New System.Drawing.Point(16, 308)
        Me.lblFolderFile.Name = "lblFolderFile"
        Me.lblFolderFile.Size = New System.Drawing.Size(322, 14)
        Me.lblFolderFile.TabIndex = 2
        Me.lblFolderFile.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.lblFolderFile.Visible = False
        '
        'spcMove
        '
        Me.spcMove.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.spcMove.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.spcMove.Location = New System.Drawing.Point(0, 328)
        Me.spcMove.Name = "spcMove"
        '
        'spcMove.Panel1
        '
        Me.spcMove.Panel1.Controls.Add(Me.cmdFirst)
        Me.spcMove.Panel1.Controls.Add(Me.cmdPrevious)
        '
        'spcMove.Panel2
        '
        Me.spcMove.Panel2.Controls.Add(Me.cmdNext)
        Me.spcMove.Panel2.Controls.Add(Me.cmdLast)
        Me.spcMove.Panel2.Controls.Add(Me.cmdCancel)
        Me.spcMove.Size = New System.Drawing.Size(354, 32)
        Me.spcMove.SplitterDistance = 177
        Me.spcMove.SplitterWidth = 2
        Me.spcMove.TabIndex = 3
        Me.spcMove.Visible = False
        '
        'frmSmartMobilePreview
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.BackColor = System.Drawing.SystemColors.Highlight
        Me.ClientSize = New System.Drawing.Size(355, 376)
        Me.Controls.Add(Me.spcMove)
        Me.Controls.Add(Me.lblFolderFile)
        Me.Controls.Add(Me.lblKeys)
        Me.Controls.Add(Me.picCanvas)
        Me.Controls.Add(Me.lblTitle)
        Me.Controls.Add(Me.picHint)
        Me.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.MinimizeBox = False
        Me.Name = "frmSmartMobilePreview"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = ""
        CType(Me.picHint, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picCanvas, System.ComponentModel.ISupportInitialize).EndInit()
        Me.spcMove.Panel1.ResumeLayout(False)
        Me.spcMove.Panel2.ResumeLayout(False)
        Me.spcMove.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Public WithEvents cmdCancel As System.Windows.Forms.Button
    Public WithEvents picHint As System.Windows.Forms.PictureBox
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Public WithEvents cmdFirst As System.Windows.Forms.Button
    Public WithEvents picCanvas As System.Windows.Forms.PictureBox
    Public WithEvents cmdPrevious As System.Windows.Forms.Button
    Public WithEvents cmdNext As System.Windows.Forms.Button
    Public WithEvents cmdLast As System.Windows.Forms.Button
    Friend WithEvents lblKeys As System.Windows.Forms.Label
    Friend WithEvents lblFolderFile As System.Windows.Forms.Label
    Friend WithEvents spcMove As System.Windows.Forms.SplitContainer
#End Region
End Class
