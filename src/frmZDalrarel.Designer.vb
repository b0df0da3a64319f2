<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmZDalrarel
#Region "Vom Windows Form-Designer generierter Code "

	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		InitializeComponent()
	End Sub

    'Das Formular überschreibt den Löschvorgang der Basisklasse und reinigt die Komponentenliste.
    <System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing Then
                If Not components Is Nothing Then
                    components.Dispose()
                End If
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
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.cmdOK = New System.Windows.Forms.Button()
        Me.cmdBrowseDestPath1 = New System.Windows.Forms.Button()
        Me.cmdBrowseSource = New System.Windows.Forms.Button()
        Me.txtDestPath1 = New System.Windows.Forms.TextBox()
        Me.txtSource = New System.Windows.Forms.TextBox()
        Me.lblDest = New System.Windows.Forms.Label()
        Me.lblSource = New System.Windows.Forms.Label()
        Me.cmdStart = New System.Windows.Forms.Button()
        Me.cmdBrowseDestPath2 = New System.Windows.Forms.Button()
        Me.txtDestPath2 = New System.Windows.Forms.TextBox()
        Me.lblDest2 = New System.Windows.Forms.Label()
        Me.chkOverwrite = New System.Windows.Forms.CheckBox()
        Me.lblStatus = New System.Windows.Forms.Label()
        Me.txtAuthor = New System.Windows.Forms.TextBox()
        Me.lblAuthor = New System.Windows.Forms.Label()
        Me.txtCopyright = New System.Windows.Forms.TextBox()
        Me.lblCopyright = New System.Windows.Forms.Label()
        Me.txtContent = New System.Windows.Forms.TextBox()
        Me.lblContent = New System.Windows.Forms.Label()
        Me.lblInfo = New System.Windows.Forms.Label()
        Me.lblSourceDest = New System.Windows.Forms.Label()
        Me.txtDestFilePunct = New System.Windows.Forms.TextBox()
        Me.lblDestFilePunct = New System.Windows.Forms.Label()
        Me.txtDestFileNorm = New System.Windows.Forms.TextBox()
        Me.lblDestFileNorm = New System.Windows.Forms.Label()
        Me.chkReplaceDots = New System.Windows.Forms.CheckBox()
        Me.SuspendLayout()
        '
        'cmdCancel
        '
        Me.cmdCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdCancel.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdCancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCancel.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCancel.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdCancel.Location = New System.Drawing.Point(682, 401)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdCancel.Size = New System.Drawing.Size(96, 25)
        Me.cmdCancel.TabIndex = 25
        Me.cmdCancel.Text = "&Abbrechen§§§§"
        Me.cmdCancel.UseVisualStyleBackColor = False
        '
        'cmdOK
        '
        Me.cmdOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdOK.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdOK.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdOK.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdOK.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdOK.Location = New System.Drawing.Point(578, 401)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdOK.Size = New System.Drawing.Size(96, 25)
        Me.cmdOK.TabIndex = 24
        Me.cmdOK.Text = "&OK§§§§"
        Me.cmdOK.UseVisualStyleBackColor = False
        '
        'cmdBrowseDestPath1
        '
        Me.cmdBrowseDestPath1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdBrowseDestPath1.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdBrowseDestPath1.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdBrowseDestPath1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdBrowseDestPath1.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdBrowseDestPath1.Location = New System.Drawing.Point(746, 77)
        Me.cmdBrowseDestPath1.Name = "cmdBrowseDestPath1"
        Me.cmdBrowseDestPath1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdBrowseDestPath1.Size = New System.Drawing.Size(32, 23)
        Me.cmdBrowseDestPath1.TabIndex = 6
        Me.cmdBrowseDestPath1.Text = "..."
        Me.cmdBrowseDestPath1.UseVisualStyleBackColor = False
        '
        'cmdBrowseSource
        '
        Me.cmdBrowseSource.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdBrowseSource.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdBrowseSource.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdBrowseSource.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdBrowseSource.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdBrowseSource.Location = New System.Drawing.Point(746, 53)
        Me.cmdBrowseSource.Name = "cmdBrowseSource"
        Me.cmdBrowseSource.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdBrowseSource.Size = New System.Drawing.Size(32, 23)
        Me.cmdBrowseSource.TabIndex = 3
        Me.cmdBrowseSource.Text = "..."
        Me.cmdBrowseSource.UseVisualStyleBackColor = False
        '
        'txtDestPath1
        '
        Me.txtDestPath1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtDestPath1.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.txtDestPath1.Location = New System.Drawing.Point(88, 80)
        Me.txtDestPath1.Name = "txtDestPath1"
        Me.txtDestPath1.Size = New System.Drawing.Size(650, 20)
        Me.txtDestPath1.TabIndex = 5
        '
        'txtSource
        '
        Me.txtSource.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSource.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.txtSource.Location = New System.Drawing.Point(88, 56)
        Me.txtSource.Name = "txtSource"
        Me.txtSource.Size = New System.Drawing.Size(650, 20)
        Me.txtSource.TabIndex = 2
        '
        'lblDest
        '
        Me.lblDest.AutoSize = True
        Me.lblDest.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.lblDest.Location = New System.Drawing.Point(16, 80)
        Me.lblDest.Name = "lblDest"
        Me.lblDest.Size = New System.Drawing.Size(92, 14)
        Me.lblDest.TabIndex = 4
        Me.lblDest.Text = "&Zielordner 1:§§§§"
        '
        'lblSource
        '
        Me.lblSource.AutoSize = True
        Me.lblSource.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.lblSource.Location = New System.Drawing.Point(16, 56)
        Me.lblSource.Name = "lblSource"
        Me.lblSource.Size = New System.Drawing.Size(81, 14)
        Me.lblSource.TabIndex = 1
        Me.lblSource.Text = "&Quelldatei:§§§§"
        '
        'cmdStart
        '
        Me.cmdStart.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdStart.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdStart.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdStart.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
        Me.cmdStart.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdStart.Location = New System.Drawing.Point(18, 400)
        Me.cmdStart.Name = "cmdStart"
        Me.cmdStart.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdStart.Size = New System.Drawing.Size(200, 25)
        Me.cmdStart.TabIndex = 22
        Me.cmdStart.Text = "Umwandlung &starten§§§§"
        Me.cmdStart.UseVisualStyleBackColor = False
        '
        'cmdBrowseDestPath2
        '
        Me.cmdBrowseDestPath2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdBrowseDestPath2.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdBrowseDestPath2.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdBrowseDestPath2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdBrowseDestPath2.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdBrowseDestPath2.Location = New System.Drawing.Point(746, 101)
        Me.cmdBrowseDestPath2.Name = "cmdBrowseDestPath2"
        Me.cmdBrowseDestPath2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdBrowseDestPath2.Size = New System.Drawing.Size(32, 23)
        Me.cmdBrowseDestPath2.TabIndex = 9
        Me.cmdBrowseDestPath2.Text = "..."
        Me.cmdBrowseDestPath2.UseVisualStyleBackColor = False
        '
        'txtDestPath2
        '
        Me.txtDestPath2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtDestPath2.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.txtDestPath2.Location = New System.Drawing.Point(88, 104)
        Me.txtDestPath2.Name = "txtDestPath2"
        Me.txtDestPath2.Size = New System.Drawing.Size(650, 20)
        Me.txtDestPath2.TabIndex = 8
        '
        'lblDest2
        '
        Me.lblDest2.AutoSize = True
        Me.lblDest2.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.lblDest2.Location = New System.Drawing.Point(16, 104)
        Me.lblDest2.Name = "lblDest2"
        Me.lblDest2.Size = New System.Drawing.Size(92, 14)
        Me.lblDest2.TabIndex = 7
        Me.lblDest2.Text = "Ziel&ordner 2:§§§§"
        '
        'chkOverwrite
        '
        Me.chkOverwrite.AutoSize = True
        Me.chkOverwrite.Checked = True
        Me.chkOverwrite.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkOverwrite.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.chkOverwrite.Location = New System.Drawing.Point(296, 152)
        Me.chkOverwrite.Name = "chkOverwrite"
        Me.chkOverwrite.Size = New System.Drawing.Size(256, 18)
        Me.chkOverwrite.TabIndex = 14
        Me.chkOverwrite.Text = "Zieldateien ohne Nachfrage &überschreiben§§§§"
        Me.chkOverwrite.UseVisualStyleBackColor = True
        '
        'lblStatus
        '
        Me.lblStatus.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblStatus.AutoSize = True
        Me.lblStatus.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.lblStatus.Location = New System.Drawing.Point(232, 406)
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.Size = New System.Drawing.Size(31, 14)
        Me.lblStatus.TabIndex = 23
        Me.lblStatus.Text = "        "
        '
        'txtAuthor
        '
        Me.txtAuthor.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtAuthor.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.txtAuthor.Location = New System.Drawing.Point(88, 240)
        Me.txtAuthor.Name = "txtAuthor"
        Me.txtAuthor.Size = New System.Drawing.Size(690, 20)
        Me.txtAuthor.TabIndex = 17
        Me.txtAuthor.Text = "Petra Muster"
        '
        'lblAuthor
        '
        Me.lblAuthor.AutoSize = True
        Me.lblAuthor.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.lblAuthor.Location = New System.Drawing.Point(16, 240)
        Me.lblAuthor.Name = "lblAuthor"
        Me.lblAuthor.Size = New System.Drawing.Size(61, 14)
        Me.lblAuthor.TabIndex = 16
        Me.lblAuthor.Text = "&Autor:§§§§"
        '
        'txtCopyright
        '
        Me.txtCopyright.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtCopyright.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.txtCopyright.Location = New System.Drawing.Point(88, 264)
        Me.txtCopyright.Name = "txtCopyright"
        Me.txtCopyright.Size = New System.Drawing.Size(690, 20)
        Me.txtCopyright.TabIndex = 19
        Me.txtCopyright.Text = "(c) Petra Muster, www.woerterbuch.example"
        '
        'lblCopyright
        '
        Me.lblCopyright.AutoSize = True
        Me.lblCopyright.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.lblCopyright.Location = New System.Drawing.Point(16, 264)
        Me.lblCopyright.Name = "lblCopyright"
        Me.lblCopyright.Size = New System.Drawing.Size(80, 14)
        Me.lblCopyright.TabIndex = 18
        Me.lblCopyright.Text = "&Copyright:§§§§"
        '
        'txtContent
        '
        Me.txtContent.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtContent.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.txtContent.Location = New System.Drawing.Point(88, 288)
        Me.txtContent.Multiline = True
        Me.txtContent.Name = "txtContent"
        Me.txtContent.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtContent.Size = New System.Drawing.Size(690, 64)
        Me.txtContent.TabIndex = 21
        Me.txtContent.Text = "Vokabeldatei zum Wörterbuch Hebräisch-Deutsch www.woerterbuch.example"
        '
        'lblContent
        '
        Me.lblContent.AutoSize = True
        Me.lblContent.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.lblContent.Location = New System.Drawing.Point(16, 288)
        Me.lblContent.Name = "lblContent"
        Me.lblContent.Size = New System.Drawing.Size(59, 14)
        Me.lblContent.TabIndex = 20
        Me.lblContent.Text = "&Inhalt:§§§§"
        '
        'lblInfo
        '
        Me.lblInfo.AutoSize = True
        Me.lblInfo.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblInfo.Location = New System.Drawing.Point(16, 208)
        Me.lblInfo.Name = "lblInfo"
        Me.lblInfo.Size = New System.Drawing.Size(314, 14)
        Me.lblInfo.TabIndex = 15
        Me.lblInfo.Text = "In den Vokabeldateien gespeicherte Informationen:§§§§"
        '
        'lblSourceDest
        '
        Me.lblSourceDest.AutoSize = True
        Me.lblSourceDest.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblSourceDest.Location = New System.Drawing.Point(16, 24)
        Me.lblSourceDest.Name = "lblSourceDest"
        Me.lblSourceDest.Size = New System.Drawing.Size(299, 14)
        Me.lblSourceDest.TabIndex = 0
        Me.lblSourceDest.Text = "Quelldatei und Zieldatei(en) für die Umwandlung:§§§§"
        '
        'txtDestFilePunct
        '
        Me.txtDestFilePunct.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtDestFilePunct.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.txtDestFilePunct.Location = New System.Drawing.Point(144, 164)
        Me.txtDestFilePunct.Name = "txtDestFilePunct"
        Me.txtDestFilePunct.Size = New System.Drawing.Size(138, 20)
        Me.txtDestFilePunct.TabIndex = 13
        Me.txtDestFilePunct.Text = "Dalrarel vokalisiert"
        '
        'lblDestFilePunct
        '
        Me.lblDestFilePunct.AutoSize = True
        Me.lblDestFilePunct.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.lblDestFilePunct.Location = New System.Drawing.Point(16, 164)
        Me.lblDestFilePunct.Name = "lblDestFilePunct"
        Me.lblDestFilePunct.Size = New System.Drawing.Size(125, 14)
        Me.lblDestFilePunct.TabIndex = 12
        Me.lblDestFilePunct.Text = "Zieldatei vokalisiert:§§§§"
        '
        'txtDestFileNorm
        '
        Me.txtDestFileNorm.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtDestFileNorm.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.txtDestFileNorm.Location = New System.Drawing.Point(144, 140)
        Me.txtDestFileNorm.Name = "txtDestFileNorm"
        Me.txtDestFileNorm.Size = New System.Drawing.Size(138, 20)
        Me.txtDestFileNorm.TabIndex = 11
        Me.txtDestFileNorm.Text = "Dalrarel"
        '
        'lblDestFileNorm
        '
        Me.lblDestFileNorm.AutoSize = True
        Me.lblDestFileNorm.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.lblDestFileNorm.Location = New System.Drawing.Point(16, 140)
        Me.lblDestFileNorm.Name = "lblDestFileNorm"
        Me.lblDestFileNorm.Size = New System.Drawing.Size(155, 14)
        Me.lblDestFileNorm.TabIndex = 10
        Me.lblDestFileNorm.Text = "Zieldatei unvokalisiert:§07223§"
        '
        'chkReplaceDots
        '
        Me.chkReplaceDots.AutoSize = True
        Me.chkReplaceDots.Checked = True
        Me.chkReplaceDots.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkReplaceDots.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.chkReplaceDots.Location = New System.Drawing.Point(16, 368)
        Me.chkReplaceDots.Name = "chkReplaceDots"
        Me.chkReplaceDots.Size = New System.Drawing.Size(256, 18)
        Me.chkReplaceDots.TabIndex = 27
        Me.chkReplaceDots.Text = "Auslassungszeichen ... durch ´´´ ersetzen§§§§"
        Me.chkReplaceDots.UseVisualStyleBackColor = True
        '
        'frmZDalrarel
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.BackColor = System.Drawing.SystemColors.Highlight
        Me.ClientSize = New System.Drawing.Size(794, 447)
        Me.Controls.Add(Me.chkReplaceDots)
        Me.Controls.Add(Me.txtDestFilePunct)
        Me.Controls.Add(Me.lblDestFilePunct)
        Me.Controls.Add(Me.txtDestFileNorm)
        Me.Controls.Add(Me.lblDestFileNorm)
        Me.Controls.Add(Me.lblSourceDest)
        Me.Controls.Add(Me.lblInfo)
        Me.Controls.Add(Me.txtContent)
        Me.Controls.Add(Me.lblContent)
        Me.Controls.Add(Me.txtCopyright)
        Me.Controls.Add(Me.lblCopyright)
        Me.Controls.Add(Me.txtAuthor)
        Me.Controls.Add(Me.lblAuthor)
        Me.Controls.Add(Me.lblStatus)
        Me.Controls.Add(Me.chkOverwrite)
        Me.Controls.Add(Me.cmdBrowseDestPath2)
        Me.Controls.Add(Me.txtDestPath2)
        Me.Controls.Add(Me.lblDest2)
        Me.Controls.Add(Me.cmdStart)
        Me.Controls.Add(Me.cmdBrowseDestPath1)
        Me.Controls.Add(Me.cmdBrowseSource)
        Me.Controls.Add(Me.txtDestPath1)
        Me.Controls.Add(Me.txtSource)
        Me.Controls.Add(Me.lblDest)
        Me.Controls.Add(Me.lblSource)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdOK)
        Me.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.HelpButton = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmZDalrarel"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
	Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
	Public WithEvents cmdCancel As System.Windows.Forms.Button
	Public WithEvents cmdOK As System.Windows.Forms.Button
	Public WithEvents cmdBrowseDestPath1 As System.Windows.Forms.Button
	Public WithEvents cmdBrowseSource As System.Windows.Forms.Button
	Friend WithEvents txtDestPath1 As System.Windows.Forms.TextBox
	Friend WithEvents txtSource As System.Windows.Forms.TextBox
	Friend WithEvents lblDest As System.Windows.Forms.Label
	Friend WithEvents lblSource As System.Windows.Forms.Label
	Public WithEvents cmdStart As System.Windows.Forms.Button
	Public WithEvents cmdBrowseDestPath2 As System.Windows.Forms.Button
	Friend WithEvents txtDestPath2 As System.Windows.Forms.TextBox
	Friend WithEvents lblDest2 As System.Windows.Forms.Label
	Friend WithEvents chkOverwrite As System.Windows.Forms.CheckBox
	Friend WithEvents lblStatus As System.Windows.Forms.Label
	Friend WithEvents txtAuthor As System.Windows.Forms.TextBox
	Friend WithEvents lblAuthor As System.Windows.Forms.Label
	Friend WithEvents txtCopyright As System.Windows.Forms.TextBox
	Friend WithEvents lblCopyright As System.Windows.Forms.Label
	Friend WithEvents txtContent As System.Windows.Forms.TextBox
	Friend WithEvents lblContent As System.Windows.Forms.Label
	Friend WithEvents lblInfo As System.Windows.Forms.Label
	Friend WithEvents lblSourceDest As System.Windows.Forms.Label
	Friend WithEvents txtDestFilePunct As System.Windows.Forms.TextBox
	Friend WithEvents lblDestFilePunct As System.Windows.Forms.Label
	Friend WithEvents txtDestFileNorm As System.Windows.Forms.TextBox
	Friend WithEvents lblDestFileNorm As System.Windows.Forms.Label
	Friend WithEvents chkReplaceDots As System.Windows.Forms.CheckBox
#End Region 
End Class
