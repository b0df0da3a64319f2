<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmHallOfFame
#Region "Vom Windows Form-Designer generierter Code "
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
		If disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(disposing)
	End Sub
	'Hinweis: Die folgende Prozedur ist f?r den Windows Form-Designer erforderlich
	Private components As System.ComponentModel.IContainer
	Public ToolTip1 As System.Windows.Forms.ToolTip
	Public WithEvents cboHallOfFame As System.Windows.Forms.ComboBox
	Public WithEvents cmdOK As System.Windows.Forms.Button
	Friend WithEvents lvwHallOfFame As System.Windows.Forms.ListView
	'Hinweis: Die folgende Prozedur ist f?r den Windows Form-Designer erforderlich
	'Das Bearbeiten ist mit dem Windows Form-Designer m?glich.
	'Das Bearbeiten ist mit dem Code-Editor nicht m?glich.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
		Me.cboHallOfFame = New System.Windows.Forms.ComboBox
		Me.cmdOK = New System.Windows.Forms.Button
		Me.lvwHallOfFame = New System.Windows.Forms.ListView
		Me.SuspendLayout()
		'
		'cboHallOfFame
		'
		Me.cboHallOfFame.BackColor = System.Drawing.SystemColors.Control
		Me.cboHallOfFame.Cursor = System.Windows.Forms.Cursors.Default
		Me.cboHallOfFame.DropDownHeight = 320
		Me.cboHallOfFame.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cboHallOfFame.Font = New System.Drawing.Font("Arial", 13.5!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cboHallOfFame.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cboHallOfFame.FormattingEnabled = True
		Me.cboHallOfFame.IntegralHeight = False
		Me.cboHallOfFame.Location = New System.Drawing.Point(40, 24)
		Me.cboHallOfFame.Name = "cboHallOfFame"
		Me.cboHallOfFame.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cboHallOfFame.Size = New System.Drawing.Size(441, 29)
		Me.cboHallOfFame.TabIndex = 0
		'
		'cmdOK
		'
		Me.cmdOK.BackColor = System.Drawing.SystemColors.Control
		Me.cmdOK.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdOK.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdOK.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdOK.Location = New System.Drawing.Point(416, 428)
		Me.cmdOK.Name = "cmdOK"
		Me.cmdOK.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdOK.Size = New System.Drawing.Size(89, 27)
		Me.cmdOK.TabIndex = 2
		Me.cmdOK.Text = "S&chließen§01936§"
		Me.cmdOK.UseVisualStyleBackColor = True
		'
		'lvwHallOfFame
		'
		Me.lvwHallOfFame.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
					Or System.Windows.Forms.AnchorStyles.Left) _
					Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
		Me.lvwHallOfFame.Font = New System.Drawing.Font("Arial", 13.5!)
		Me.lvwHallOfFame.FullRowSelect = True
		Me.lvwHallOfFame.GridLines = True
		Me.lvwHallOfFame.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
		Me.lvwHallOfFame.Location = New System.Drawing.Point(16, 80)
		Me.lvwHallOfFame.MultiSelect = False
		Me.lvwHallOfFame.Name = "lvwHallOfFame"
		Me.lvwHallOfFame.Size = New System.Drawing.Size(488, 336)
		Me.lvwHallOfFame.TabIndex = 1
		Me.lvwHallOfFame.UseCompatibleStateImageBehavior = False
		Me.lvwHallOfFame.View = System.Windows.Forms.View.Details
		'
		'frmHallOfFame
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.ClientSize = New System.Drawing.Size(520, 473)
		Me.Controls.Add(Me.lvwHallOfFame)
		Me.Controls.Add(Me.cmdOK)
		Me.Controls.Add(Me.cboHallOfFame)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
		Me.HelpButton = True
		Me.KeyPreview = True
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "frmHallOfFame"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.ShowIcon = False
		Me.ShowInTaskbar = False
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
		Me.Text = ""
		Me.ResumeLayout(False)

	End Sub
#End Region 
End Class
