<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmDBView
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(Disposing)
	End Sub
    Private components As System.ComponentModel.IContainer
    Public ToolTip1 As System.Windows.Forms.ToolTip
    Public WithEvents chkResultsBook As System.Windows.Forms.CheckBox
    Public WithEvents chkResultsAge As System.Windows.Forms.CheckBox
    Public WithEvents chkResultsValue As System.Windows.Forms.CheckBox
    Public WithEvents cmdCancel As System.Windows.Forms.Button
    Public WithEvents chkAdaptColWidth As System.Windows.Forms.CheckBox
    Public WithEvents cmdOK As System.Windows.Forms.Button
    Public WithEvents cmdInvisib As System.Windows.Forms.Button
    Public WithEvents cmdUp As System.Windows.Forms.Button
    Public WithEvents cmdDown As System.Windows.Forms.Button
    Public WithEvents cmdVisib As System.Windows.Forms.Button
    Public WithEvents lstInvisib As System.Windows.Forms.ListBox
    Public WithEvents lstVisib As System.Windows.Forms.ListBox
    Public WithEvents chkFiDBCols As System.Windows.Forms.Label
    Public WithEvents picHint As System.Windows.Forms.PictureBox
    Public WithEvents lblVisible As System.Windows.Forms.Label
    Public WithEvents lblInvisible As System.Windows.Forms.Label
	'Wichtig für den Windows Form-Designer
	'Der Windows Form-Designer kann das Formular bearbeiten
	'Verändern sie es nicht mit dem Code-Editor. Er erkennt nur
	'Programmzeilen, die genauso wie die folgende oder gar
	'Kommentare aussehen.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.chkResultsUnits = New System.Windows.Forms.CheckBox
        Me.chkResultsBook = New System.Windows.Forms.CheckBox
        Me.chkResultsAge = New System.Windows.Forms.CheckBox
        Me.chkResultsValue = New System.Windows.Forms.CheckBox
        Me.cmdCancel = New System.Windows.Forms.Button
        Me.chkAdaptColWidth = New System.Windows.Forms.CheckBox
        Me.cmdOK = New System.Windows.Forms.Button
        Me.cmdInvisib = New System.Windows.Forms.Button
        Me.cmdUp = New System.Windows.Forms.Button
        Me.cmdDown = New System.Windows.Forms.Button
        Me.cmdVisib = New System.Windows.Forms.Button
        Me.lstInvisib = New System.Windows.Forms.ListBox
        Me.lstVisib = New System.Windows.Forms.ListBox
        Me.chkFiDBCols = New System.Windows.Forms.Label
        Me.picHint = New System.Windows.Forms.PictureBox
        Me.lblVisible = New System.Windows.Forms.Label
        Me.lblInvisible = New System.Windows.Forms.Label
        Me.chkResultsTutBox = New System.Windows.Forms.CheckBox
        Me.chkResultsFirstLearned = New System.Windows.Forms.CheckBox
        Me.chkResultsLastLearned = New System.Windows.Forms.CheckBox
        Me.cmdResultsAll = New System.Windows.Forms.Button
        Me.cmdResultsNone = New System.Windows.Forms.Button
        CType(Me.picHint, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'chkResultsUnits
        '
        Me.chkResultsUnits.AutoSize = True
        Me.chkResultsUnits.BackColor = System.Drawing.SystemColors.Highlight
        Me.chkResultsUnits.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkResultsUnits.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkResultsUnits.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.chkResultsUnits.Location = New System.Drawing.Point(24, 304)
        Me.chkResultsUnits.Name = "chkResultsUnits"
        Me.chkResultsUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkResultsUnits.Size = New System.Drawing.Size(140, 18)
        Me.chkResultsUnits.TabIndex = 13
        Me.chkResultsUnits.Text = "Anzahl der Lektionen§00878§"
        Me.ToolTip1.SetToolTip(Me.chkResultsUnits, "Die Spalte zeigt an, in wie vielen Lektionen ein V+eintrag bereits trainiert wurd" & _
                "e§00879§")
        Me.chkResultsUnits.UseVisualStyleBackColor = False
        '
        'chkResultsBook
        '
        Me.chkResultsBook.AutoSize = True
        Me.chkResultsBook.BackColor = System.Drawing.SystemColors.Highlight
        Me.chkResultsBook.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkResultsBook.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkResultsBook.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.chkResultsBook.Location = New System.Drawing.Point(24, 336)
        Me.chkResultsBook.Name = "chkResultsBook"
        Me.chkResultsBook.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkResultsBook.Size = New System.Drawing.Size(136, 18)
        Me.chkResultsBook.TabIndex = 15
        Me.chkResultsBook.Text = "Lesezeichen§00880§"
        Me.chkResultsBook.UseVisualStyleBackColor = False
        '
        'chkResultsAge
        '
        Me.chkResultsAge.AutoSize = True
        Me.chkResultsAge.BackColor = System.Drawing.SystemColors.Highlight
        Me.chkResultsAge.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkResultsAge.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkResultsAge.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.chkResultsAge.Location = New System.Drawing.Point(24, 288)
        Me.chkResultsAge.Name = "chkResultsAge"
        Me.chkResultsAge.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkResultsAge.Size = New System.Drawing.Size(208, 18)
        Me.chkResultsAge.TabIndex = 12
        Me.chkResultsAge.Text = "Alter der V+einträge in Tagen§00881§"
        Me.chkResultsAge.UseVisualStyleBackColor = False
        '
        'chkResultsValue
        '
        Me.chkResultsValue.AutoSize = True
        Me.chkResultsValue.BackColor = System.Drawing.SystemColors.Highlight
        Me.chkResultsValue.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkResultsValue.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkResultsValue.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.chkResultsValue.Location = New System.Drawing.Point(24, 240)
        Me.chkResultsValue.Name = "chkResultsValue"
        Me.chkResultsValue.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkResultsValue.Size = New System.Drawing.Size(227, 18)
        Me.chkResultsValue.TabIndex = 10
        Me.chkResultsValue.Text = "Wertung der V+einträge (0 - 100)§00882§"
        Me.chkResultsValue.UseVisualStyleBackColor = False
        '
        'cmdCancel
        '
        Me.cmdCancel.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdCancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCancel.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCancel.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdCancel.Location = New System.Drawing.Point(320, 328)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdCancel.Size = New System.Drawing.Size(89, 25)
        Me.cmdCancel.TabIndex = 16
        Me.cmdCancel.Text = "&Abbrechen§00883§"
        Me.cmdCancel.UseVisualStyleBackColor = False
        '
        'chkAdaptColWidth
        '
        Me.chkAdaptColWidth.AutoSize = True
        Me.chkAdaptColWidth.BackColor = System.Drawing.SystemColors.Highlight
        Me.chkAdaptColWidth.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkAdaptColWidth.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkAdaptColWidth.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.chkAdaptColWidth.Location = New System.Drawing.Point(24, 180)
        Me.chkAdaptColWidth.Name = "chkAdaptColWidth"
        Me.chkAdaptColWidth.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkAdaptColWidth.Size = New System.Drawing.Size(188, 18)
        Me.chkAdaptColWidth.TabIndex = 8
        Me.chkAdaptColWidth.Text = "Spaltenbreite anpassen§00884§"
        Me.chkAdaptColWidth.UseVisualStyleBackColor = False
        '
        'cmdOK
        '
        Me.cmdOK.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdOK.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdOK.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdOK.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdOK.Location = New System.Drawing.Point(320, 360)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdOK.Size = New System.Drawing.Size(89, 25)
        Me.cmdOK.TabIndex = 0
        Me.cmdOK.Text = "&OK§00885§"
        Me.cmdOK.UseVisualStyleBackColor = False
        '
        'cmdInvisib
        '
        Me.cmdInvisib.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdInvisib.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdInvisib.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdInvisib.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdInvisib.Location = New System.Drawing.Point(156, 80)
        Me.cmdInvisib.Name = "cmdInvisib"
        Me.cmdInvisib.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdInvisib.Size = New System.Drawing.Size(120, 25)
        Me.cmdInvisib.TabIndex = 3
        Me.cmdInvisib.Text = "{{Spalte}} &Wegnehmen ->§00886§"
        Me.cmdInvisib.UseVisualStyleBackColor = False
        '
        'cmdUp
        '
        Me.cmdUp.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdUp.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdUp.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdUp.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdUp.Location = New System.Drawing.Point(156, 112)
        Me.cmdUp.Name = "cmdUp"
        Me.cmdUp.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdUp.Size = New System.Drawing.Size(120, 25)
        Me.cmdUp.TabIndex = 4
        Me.cmdUp.Text = "A&ufwärts§00887§"
        Me.cmdUp.UseVisualStyleBackColor = False
        '
        'cmdDown
        '
        Me.cmdDown.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdDown.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdDown.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdDown.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdDown.Location = New System.Drawing.Point(156, 144)
        Me.cmdDown.Name = "cmdDown"
        Me.cmdDown.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdDown.Size = New System.Drawing.Size(120, 25)
        Me.cmdDown.TabIndex = 5
        Me.cmdDown.Text = "A&bwärts§00888§"
        Me.cmdDown.UseVisualStyleBackColor = False
        '
        'cmdVisib
        '
        Me.cmdVisib.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdVisib.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdVisib.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdVisib.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdVisib.Location = New System.Drawing.Point(156, 48)
        Me.cmdVisib.Name = "cmdVisib"
        Me.cmdVisib.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdVisib.Size = New System.Drawing.Size(120, 25)
        Me.cmdVisib.TabIndex = 2
        Me.cmdVisib.Text = "<- {{Spalte}} &Hinzufügen§00889§"
        Me.cmdVisib.UseVisualStyleBackColor = False
        '
        'lstInvisib
        '
        Me.lstInvisib.BackColor = System.Drawing.SystemColors.Window
        Me.lstInvisib.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstInvisib.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstInvisib.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstInvisib.ItemHeight = 14
        Me.lstInvisib.Location = New System.Drawing.Point(288, 40)
        Me.lstInvisib.Name = "lstInvisib"
        Me.lstInvisib.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstInvisib.Size = New System.Drawing.Size(121, 130)
        Me.lstInvisib.Sorted = True
        Me.lstInvisib.TabIndex = 7
        '
        'lstVisib
        '
        Me.lstVisib.BackColor = System.Drawing.SystemColors.Window
        Me.lstVisib.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstVisib.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstVisib.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstVisib.ItemHeight = 14
        Me.lstVisib.Location = New System.Drawing.Point(24, 40)
        Me.lstVisib.Name = "lstVisib"
        Me.lstVisib.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstVisib.Size = New System.Drawing.Size(121, 130)
        Me.lstVisib.TabIndex = 2
        '
        'chkFiDBCols
        '
        Me.chkFiDBCols.AutoSize = True
        Me.chkFiDBCols.BackColor = System.Drawing.SystemColors.Highlight
        Me.chkFiDBCols.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkFiDBCols.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkFiDBCols.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.chkFiDBCols.Location = New System.Drawing.Point(24, 216)
        Me.chkFiDBCols.Name = "chkFiDBCols"
        Me.chkFiDBCols.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkFiDBCols.Size = New System.Drawing.Size(214, 14)
        Me.chkFiDBCols.TabIndex = 9
        Me.chkFiDBCols.Text = "Persönliche Daten anzeigen:§00890§"
        '
        'picHint
        '
        Me.picHint.Cursor = System.Windows.Forms.Cursors.Default
        Me.picHint.Location = New System.Drawing.Point(416, 0)
        Me.picHint.Name = "picHint"
        Me.picHint.Size = New System.Drawing.Size(16, 16)
        Me.picHint.TabIndex = 15
        Me.picHint.TabStop = False
        '
        'lblVisible
        '
        Me.lblVisible.AutoSize = True
        Me.lblVisible.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblVisible.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblVisible.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblVisible.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblVisible.Location = New System.Drawing.Point(24, 16)
        Me.lblVisible.Name = "lblVisible"
        Me.lblVisible.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblVisible.Size = New System.Drawing.Size(153, 14)
        Me.lblVisible.TabIndex = 1
        Me.lblVisible.Text = "Sichtbare Spalten§00891§"
        '
        'lblInvisible
        '
        Me.lblInvisible.AutoSize = True
        Me.lblInvisible.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblInvisible.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblInvisible.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInvisible.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblInvisible.Location = New System.Drawing.Point(288, 16)
        Me.lblInvisible.Name = "lblInvisible"
        Me.lblInvisible.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblInvisible.Size = New System.Drawing.Size(167, 14)
        Me.lblInvisible.TabIndex = 6
        Me.lblInvisible.Text = "Verborgene Spalten§00892§"
        '
        'chkResultsTutBox
        '
        Me.chkResultsTutBox.AutoSize = True
        Me.chkResultsTutBox.BackColor = System.Drawing.SystemColors.Highlight
        Me.chkResultsTutBox.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkResultsTutBox.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkResultsTutBox.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.chkResultsTutBox.Location = New System.Drawing.Point(24, 320)
        Me.chkResultsTutBox.Name = "chkResultsTutBox"
        Me.chkResultsTutBox.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkResultsTutBox.Size = New System.Drawing.Size(187, 18)
        Me.chkResultsTutBox.TabIndex = 14
        Me.chkResultsTutBox.Text = "Aktuelle Fläche im Tutorsystem§00893§"
        Me.chkResultsTutBox.UseVisualStyleBackColor = False
        '
        'chkResultsFirstLearned
        '
        Me.chkResultsFirstLearned.AutoSize = True
        Me.chkResultsFirstLearned.BackColor = System.Drawing.SystemColors.Highlight
        Me.chkResultsFirstLearned.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkResultsFirstLearned.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkResultsFirstLearned.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.chkResultsFirstLearned.Location = New System.Drawing.Point(24, 256)
        Me.chkResultsFirstLearned.Name = "chkResultsFirstLearned"
        Me.chkResultsFirstLearned.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkResultsFirstLearned.Size = New System.Drawing.Size(123, 18)
        Me.chkResultsFirstLearned.TabIndex = 17
        Me.chkResultsFirstLearned.Text = "Erstes Lerndatum§00894§"
        Me.chkResultsFirstLearned.UseVisualStyleBackColor = False
        '
        'chkResultsLastLearned
        '
        Me.chkResultsLastLearned.AutoSize = True
        Me.chkResultsLastLearned.BackColor = System.Drawing.SystemColors.Highlight
        Me.chkResultsLastLearned.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkResultsLastLearned.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkResultsLastLearned.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.chkResultsLastLearned.Location = New System.Drawing.Point(24, 272)
        Me.chkResultsLastLearned.Name = "chkResultsLastLearned"
        Me.chkResultsLastLearned.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkResultsLastLearned.Size = New System.Drawing.Size(128, 18)
        Me.chkResultsLastLearned.TabIndex = 18
        Me.chkResultsLastLearned.Text = "Letztes Lerndatum§00895§"
        Me.chkResultsLastLearned.UseVisualStyleBackColor = False
        '
        'cmdResultsAll
        '
        Me.cmdResultsAll.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdResultsAll.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdResultsAll.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdResultsAll.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdResultsAll.Location = New System.Drawing.Point(24, 360)
        Me.cmdResultsAll.Name = "cmdResultsAll"
        Me.cmdResultsAll.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdResultsAll.Size = New System.Drawing.Size(96, 25)
        Me.cmdResultsAll.TabIndex = 19
        Me.cmdResultsAll.Text = "Alle anzeigen§00896§"
        Me.cmdResultsAll.UseVisualStyleBackColor = False
        '
        'cmdResultsNone
        '
        Me.cmdResultsNone.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdResultsNone.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdResultsNone.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdResultsNone.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdResultsNone.Location = New System.Drawing.Point(128, 360)
        Me.cmdResultsNone.Name = "cmdResultsNone"
        Me.cmdResultsNone.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdResultsNone.Size = New System.Drawing.Size(112, 25)
        Me.cmdResultsNone.TabIndex = 20
        Me.cmdResultsNone.Text = "Keines anzeigen§00897§"
        Me.cmdResultsNone.UseVisualStyleBackColor = False
        '
        'frmDBView
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.BackColor = System.Drawing.SystemColors.Highlight
        Me.ClientSize = New System.Drawing.Size(436, 402)
        Me.Controls.Add(Me.lblInvisible)
        Me.Controls.Add(Me.cmdResultsNone)
        Me.Controls.Add(Me.cmdResultsAll)
        Me.Controls.Add(Me.chkResultsLastLearned)
        Me.Controls.Add(Me.chkResultsFirstLearned)
        Me.Controls.Add(Me.chkResultsUnits)
        Me.Controls.Add(Me.chkResultsTutBox)
        Me.Controls.Add(Me.chkResultsBook)
        Me.Controls.Add(Me.chkResultsAge)
        Me.Controls.Add(Me.chkResultsValue)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.chkAdaptColWidth)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.cmdInvisib)
        Me.Controls.Add(Me.cmdUp)
        Me.Controls.Add(Me.cmdDown)
        Me.Controls.Add(Me.cmdVisib)
        Me.Controls.Add(Me.lstInvisib)
        Me.Controls.Add(Me.lstVisib)
        Me.Controls.Add(Me.chkFiDBCols)
        Me.Controls.Add(Me.picHint)
        Me.Controls.Add(Me.lblVisible)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.HelpButton = True
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(-1, 18)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmDBView"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = ""
        CType(Me.picHint, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Public WithEvents chkResultsTutBox As System.Windows.Forms.CheckBox
    Public WithEvents chkResultsUnits As System.Windows.Forms.CheckBox
    Public WithEvents chkResultsFirstLearned As System.Windows.Forms.CheckBox
    Public WithEvents chkResultsLastLearned As System.Windows.Forms.CheckBox
    Public WithEvents cmdResultsAll As System.Windows.Forms.Button
    Public WithEvents cmdResultsNone As System.Windows.Forms.Button
#End Region 
End Class
