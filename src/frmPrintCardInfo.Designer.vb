<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmPrintCardInfo
    Inherits System.Windows.Forms.Form

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer
    Public ToolTip1 As System.Windows.Forms.ToolTip
    Public WithEvents cboDuplex As System.Windows.Forms.ComboBox
    Public WithEvents cmdCancel As System.Windows.Forms.Button
    Public WithEvents cmdPrintBack As System.Windows.Forms.Button
    Public WithEvents txtToPage As System.Windows.Forms.TextBox
    Public WithEvents txtFromPage As System.Windows.Forms.TextBox
    Public WithEvents cmdPrintFront As System.Windows.Forms.Button
    Public WithEvents chkOneByOne As System.Windows.Forms.CheckBox
    Public WithEvents picStatus As System.Windows.Forms.PictureBox
    Public WithEvents cmdInfo As System.Windows.Forms.Button
    Public WithEvents cmdOK As System.Windows.Forms.Button
    Public WithEvents cmdBack As System.Windows.Forms.Button
    Public WithEvents lblDuplex As System.Windows.Forms.Label
    Public WithEvents picHint As System.Windows.Forms.PictureBox
    Public WithEvents lblStatus2 As System.Windows.Forms.Label
    Public WithEvents lblStatus1 As System.Windows.Forms.Label
    Public WithEvents Label2 As System.Windows.Forms.Label
    Public WithEvents lblPageRange As System.Windows.Forms.Label
    Public WithEvents lblVocsOnPages As System.Windows.Forms.Label
    Public WithEvents lblSwallowed As System.Windows.Forms.Label
    'Hinweis: die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.cboDuplex = New System.Windows.Forms.ComboBox
        Me.cmdCancel = New System.Windows.Forms.Button
        Me.cmdPrintBack = New System.Windows.Forms.Button
        Me.txtToPage = New System.Windows.Forms.TextBox
        Me.txtFromPage = New System.Windows.Forms.TextBox
        Me.cmdPrintFront = New System.Windows.Forms.Button
        Me.chkOneByOne = New System.Windows.Forms.CheckBox
        Me.picStatus = New System.Windows.Forms.PictureBox
        Me.cmdInfo = New System.Windows.Forms.Button
        Me.cmdOK = New System.Windows.Forms.Button
        Me.cmdBack = New System.Windows.Forms.Button
        Me.lblDuplex = New System.Windows.Forms.Label
        Me.picHint = New System.Windows.Forms.PictureBox
        Me.lblStatus2 = New System.Windows.Forms.Label
        Me.lblStatus1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.lblPageRange = New System.Windows.Forms.Label
        Me.lblVocsOnPages = New System.Windows.Forms.Label
        Me.lblSwallowed = New System.Windows.Forms.Label
        Me.pdocCard = New System.Drawing.Printing.PrintDocument
        CType(Me.picStatus, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picHint, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cboDuplex
        '
        Me.cboDuplex.BackColor = System.Drawing.SystemColors.Window
        Me.cboDuplex.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboDuplex.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboDuplex.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboDuplex.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboDuplex.FormattingEnabled = True
        Me.cboDuplex.Location = New System.Drawing.Point(96, 80)
        Me.cboDuplex.Name = "cboDuplex"
        Me.cboDuplex.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboDuplex.Size = New System.Drawing.Size(241, 22)
        Me.cboDuplex.TabIndex = 16
        Me.cboDuplex.Visible = False
        '
        'cmdCancel
        '
        Me.cmdCancel.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdCancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCancel.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCancel.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdCancel.Location = New System.Drawing.Point(224, 132)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdCancel.Size = New System.Drawing.Size(113, 25)
        Me.cmdCancel.TabIndex = 10
        Me.cmdCancel.Text = "&Abbrechen§02849§"
        Me.cmdCancel.UseVisualStyleBackColor = False
        Me.cmdCancel.Visible = False
        '
        'cmdPrintBack
        '
        Me.cmdPrintBack.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdPrintBack.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdPrintBack.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdPrintBack.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdPrintBack.Location = New System.Drawing.Point(16, 132)
        Me.cmdPrintBack.Name = "cmdPrintBack"
        Me.cmdPrintBack.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdPrintBack.Size = New System.Drawing.Size(137, 25)
        Me.cmdPrintBack.TabIndex = 8
        Me.cmdPrintBack.Text = "&Rückseiten drucken§02850§"
        Me.cmdPrintBack.UseVisualStyleBackColor = False
        '
        'txtToPage
        '
        Me.txtToPage.AcceptsReturn = True
        Me.txtToPage.BackColor = System.Drawing.SystemColors.Window
        Me.txtToPage.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtToPage.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtToPage.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtToPage.Location = New System.Drawing.Point(96, 48)
        Me.txtToPage.MaxLength = 0
        Me.txtToPage.Name = "txtToPage"
        Me.txtToPage.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtToPage.Size = New System.Drawing.Size(57, 22)
        Me.txtToPage.TabIndex = 3
        Me.txtToPage.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtFromPage
        '
        Me.txtFromPage.AcceptsReturn = True
        Me.txtFromPage.BackColor = System.Drawing.SystemColors.Window
        Me.txtFromPage.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtFromPage.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFromPage.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtFromPage.Location = New System.Drawing.Point(16, 48)
        Me.txtFromPage.MaxLength = 0
        Me.txtFromPage.Name = "txtFromPage"
        Me.txtFromPage.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtFromPage.Size = New System.Drawing.Size(57, 22)
        Me.txtFromPage.TabIndex = 1
        Me.txtFromPage.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'cmdPrintFront
        '
        Me.cmdPrintFront.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdPrintFront.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdPrintFront.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdPrintFront.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdPrintFront.Location = New System.Drawing.Point(16, 104)
        Me.cmdPrintFront.Name = "cmdPrintFront"
        Me.cmdPrintFront.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdPrintFront.Size = New System.Drawing.Size(137, 25)
        Me.cmdPrintFront.TabIndex = 5
        Me.cmdPrintFront.Text = "&Vorderseiten drucken§02851§"
        Me.cmdPrintFront.UseVisualStyleBackColor = False
        '
        'chkOneByOne
        '
        Me.chkOneByOne.AutoSize = True
        Me.chkOneByOne.BackColor = System.Drawing.SystemColors.Highlight
        Me.chkOneByOne.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkOneByOne.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkOneByOne.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.chkOneByOne.Location = New System.Drawing.Point(16, 168)
        Me.chkOneByOne.Name = "chkOneByOne"
        Me.chkOneByOne.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkOneByOne.Size = New System.Drawing.Size(299, 18)
        Me.chkOneByOne.TabIndex = 11
        Me.chkOneByOne.Text = "&Je eine Seite mit Vorder- und Rückseite drucken§02852§"
        Me.chkOneByOne.UseVisualStyleBackColor = False
        '
        'picStatus
        '
        Me.picStatus.BackColor = System.Drawing.SystemColors.Window
        Me.picStatus.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.picStatus.Cursor = System.Windows.Forms.Cursors.Default
        Me.picStatus.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.picStatus.ForeColor = System.Drawing.SystemColors.WindowText
        Me.picStatus.Location = New System.Drawing.Point(224, 104)
        Me.picStatus.Name = "picStatus"
        Me.picStatus.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.picStatus.Size = New System.Drawing.Size(113, 21)
        Me.picStatus.TabIndex = 7
        Me.picStatus.TabStop = False
        Me.picStatus.Visible = False
        '
        'cmdInfo
        '
        Me.cmdInfo.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdInfo.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdInfo.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdInfo.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdInfo.Location = New System.Drawing.Point(16, 200)
        Me.cmdInfo.Name = "cmdInfo"
        Me.cmdInfo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdInfo.Size = New System.Drawing.Size(201, 25)
        Me.cmdInfo.TabIndex = 12
        Me.cmdInfo.Text = "&Hinweis zum Drucken anzeigen§02853§"
        Me.cmdInfo.UseVisualStyleBackColor = False
        '
        'cmdOK
        '
        Me.cmdOK.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdOK.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdOK.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdOK.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdOK.Location = New System.Drawing.Point(224, 200)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdOK.Size = New System.Drawing.Size(113, 25)
        Me.cmdOK.TabIndex = 13
        Me.cmdOK.Text = "S&chließen§02854§"
        Me.cmdOK.UseVisualStyleBackColor = False
        '
        'cmdBack
        '
        Me.cmdBack.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdBack.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdBack.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdBack.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdBack.Location = New System.Drawing.Point(256, 200)
        Me.cmdBack.Name = "cmdBack"
        Me.cmdBack.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdBack.Size = New System.Drawing.Size(49, 25)
        Me.cmdBack.TabIndex = 15
        Me.cmdBack.Text = "S&chließen§02855§"
        Me.cmdBack.UseVisualStyleBackColor = False
        Me.cmdBack.Visible = False
        '
        'lblDuplex
        '
        Me.lblDuplex.AutoSize = True
        Me.lblDuplex.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblDuplex.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblDuplex.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDuplex.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblDuplex.Location = New System.Drawing.Point(16, 84)
        Me.lblDuplex.Name = "lblDuplex"
        Me.lblDuplex.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblDuplex.Size = New System.Drawing.Size(85, 14)
        Me.lblDuplex.TabIndex = 17
        Me.lblDuplex.Text = "Duplex:§02856§"
        Me.lblDuplex.Visible = False
        '
        'picHint
        '
        Me.picHint.Cursor = System.Windows.Forms.Cursors.Default
        Me.picHint.Location = New System.Drawing.Point(336, 0)
        Me.picHint.Name = "picHint"
        Me.picHint.Size = New System.Drawing.Size(16, 16)
        Me.picHint.TabIndex = 18
        Me.picHint.TabStop = False
        '
        'lblStatus2
        '
        Me.lblStatus2.BackColor = System.Drawing.SystemColors.Window
        Me.lblStatus2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblStatus2.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblStatus2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStatus2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblStatus2.Location = New System.Drawing.Point(168, 132)
        Me.lblStatus2.Name = "lblStatus2"
        Me.lblStatus2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblStatus2.Size = New System.Drawing.Size(49, 25)
        Me.lblStatus2.TabIndex = 9
        Me.lblStatus2.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblStatus1
        '
        Me.lblStatus1.BackColor = System.Drawing.SystemColors.Window
        Me.lblStatus1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblStatus1.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblStatus1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStatus1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblStatus1.Location = New System.Drawing.Point(168, 104)
        Me.lblStatus1.Name = "lblStatus1"
        Me.lblStatus1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblStatus1.Size = New System.Drawing.Size(49, 25)
        Me.lblStatus1.TabIndex = 6
        Me.lblStatus1.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.SystemColors.Highlight
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.Label2.Location = New System.Drawing.Point(72, 48)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(25, 25)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "-"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblPageRange
        '
        Me.lblPageRange.AutoSize = True
        Me.lblPageRange.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblPageRange.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPageRange.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPageRange.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblPageRange.Location = New System.Drawing.Point(16, 16)
        Me.lblPageRange.Name = "lblPageRange"
        Me.lblPageRange.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPageRange.Size = New System.Drawing.Size(183, 19)
        Me.lblPageRange.TabIndex = 0
        Me.lblPageRange.Text = "&Seitenbereich:§02857§"
        '
        'lblVocsOnPages
        '
        Me.lblVocsOnPages.AutoSize = True
        Me.lblVocsOnPages.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblVocsOnPages.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblVocsOnPages.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblVocsOnPages.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblVocsOnPages.Location = New System.Drawing.Point(160, 52)
        Me.lblVocsOnPages.Name = "lblVocsOnPages"
        Me.lblVocsOnPages.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblVocsOnPages.Size = New System.Drawing.Size(172, 14)
        Me.lblVocsOnPages.TabIndex = 4
        Me.lblVocsOnPages.Text = "(0 V+einträge auf 0 Seiten)§02858§"
        '
        'lblSwallowed
        '
        Me.lblSwallowed.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblSwallowed.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSwallowed.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSwallowed.ForeColor = System.Drawing.Color.White
        Me.lblSwallowed.Location = New System.Drawing.Point(16, 232)
        Me.lblSwallowed.Name = "lblSwallowed"
        Me.lblSwallowed.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSwallowed.Size = New System.Drawing.Size(321, 33)
        Me.lblSwallowed.TabIndex = 14
        Me.lblSwallowed.Text = "Achtung: 0 Kärtchen konnten nicht oder nur unvollständig gedruckt werden. Bitte v" & _
            "erringern Sie die Mindest-Schriftgröße!§02859§"
        Me.lblSwallowed.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.lblSwallowed.Visible = False
        '
        'frmPrintCardInfo
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.BackColor = System.Drawing.SystemColors.Highlight
        Me.ClientSize = New System.Drawing.Size(355, 276)
        Me.Controls.Add(Me.cboDuplex)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdPrintBack)
        Me.Controls.Add(Me.txtToPage)
        Me.Controls.Add(Me.txtFromPage)
        Me.Controls.Add(Me.cmdPrintFront)
        Me.Controls.Add(Me.chkOneByOne)
        Me.Controls.Add(Me.picStatus)
        Me.Controls.Add(Me.cmdInfo)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.cmdBack)
        Me.Controls.Add(Me.lblDuplex)
        Me.Controls.Add(Me.picHint)
        Me.Controls.Add(Me.lblStatus2)
        Me.Controls.Add(Me.lblStatus1)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.lblPageRange)
        Me.Controls.Add(Me.lblVocsOnPages)
        Me.Controls.Add(Me.lblSwallowed)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.HelpButton = True
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(77, 22)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmPrintCardInfo"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = ""
        CType(Me.picStatus, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picHint, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents pdocCard As System.Drawing.Printing.PrintDocument
End Class
