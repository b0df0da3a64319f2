<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmWikiDownload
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
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.cmdOK = New System.Windows.Forms.Button()
        Me.lblStatus = New System.Windows.Forms.Label()
        Me.lblLocalVFCapt = New System.Windows.Forms.Label()
        Me.lblWikiPageCapt = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lblWikiURL = New System.Windows.Forms.Label()
        Me.lblWikiPage = New System.Windows.Forms.Label()
        Me.lblLocalVF = New System.Windows.Forms.Label()
        Me.lblTimeStamp = New System.Windows.Forms.Label()
        Me.lblWikiPageTouched = New System.Windows.Forms.Label()
        Me.lblLocalTimeStamp = New System.Windows.Forms.Label()
        Me.lblWikiPageEntries = New System.Windows.Forms.Label()
        Me.lblLocalEntries = New System.Windows.Forms.Label()
        Me.lblEntries = New System.Windows.Forms.Label()
        Me.lblName = New System.Windows.Forms.Label()
        Me.lblLinHorizontal = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.lblTime = New System.Windows.Forms.Label()
        Me.tmrTime = New System.Windows.Forms.Timer(Me.components)
        Me.SuspendLayout()
        '
        'cmdCancel
        '
        Me.cmdCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdCancel.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdCancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCancel.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCancel.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdCancel.Location = New System.Drawing.Point(368, 200)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdCancel.Size = New System.Drawing.Size(96, 25)
        Me.cmdCancel.TabIndex = 16
        Me.cmdCancel.Text = "&Abbrechen§08835§"
        Me.cmdCancel.UseVisualStyleBackColor = False
        Me.cmdCancel.Visible = False
        '
        'cmdOK
        '
        Me.cmdOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdOK.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdOK.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdOK.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdOK.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdOK.Location = New System.Drawing.Point(472, 200)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdOK.Size = New System.Drawing.Size(96, 25)
        Me.cmdOK.TabIndex = 17
        Me.cmdOK.Text = "S&chließen§08836§"
        Me.cmdOK.UseVisualStyleBackColor = False
        '
        'lblStatus
        '
        Me.lblStatus.AutoSize = True
        Me.lblStatus.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblStatus.Location = New System.Drawing.Point(24, 176)
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.Size = New System.Drawing.Size(22, 14)
        Me.lblStatus.TabIndex = 15
        Me.lblStatus.Text = "     "
        '
        'lblLocalVFCapt
        '
        Me.lblLocalVFCapt.AutoSize = True
        Me.lblLocalVFCapt.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblLocalVFCapt.Location = New System.Drawing.Point(24, 88)
        Me.lblLocalVFCapt.Name = "lblLocalVFCapt"
        Me.lblLocalVFCapt.Size = New System.Drawing.Size(119, 14)
        Me.lblLocalVFCapt.TabIndex = 5
        Me.lblLocalVFCapt.Text = "Lokale Datei:§08837§"
        '
        'lblWikiPageCapt
        '
        Me.lblWikiPageCapt.AutoSize = True
        Me.lblWikiPageCapt.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblWikiPageCapt.Location = New System.Drawing.Point(24, 112)
        Me.lblWikiPageCapt.Name = "lblWikiPageCapt"
        Me.lblWikiPageCapt.Size = New System.Drawing.Size(107, 14)
        Me.lblWikiPageCapt.TabIndex = 9
        Me.lblWikiPageCapt.Text = "Wiki-Seite:§08838§"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Label1.Location = New System.Drawing.Point(24, 144)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(100, 14)
        Me.Label1.TabIndex = 13
        Me.Label1.Text = "Wiki-URL:§08839§"
        '
        'lblWikiURL
        '
        Me.lblWikiURL.AutoSize = True
        Me.lblWikiURL.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblWikiURL.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblWikiURL.Location = New System.Drawing.Point(136, 144)
        Me.lblWikiURL.Name = "lblWikiURL"
        Me.lblWikiURL.Size = New System.Drawing.Size(0, 14)
        Me.lblWikiURL.TabIndex = 14
        '
        'lblWikiPage
        '
        Me.lblWikiPage.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.lblWikiPage.Location = New System.Drawing.Point(136, 112)
        Me.lblWikiPage.Name = "lblWikiPage"
        Me.lblWikiPage.Size = New System.Drawing.Size(144, 14)
        Me.lblWikiPage.TabIndex = 10
        Me.lblWikiPage.Text = "          "
        '
        'lblLocalVF
        '
        Me.lblLocalVF.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.lblLocalVF.Location = New System.Drawing.Point(136, 88)
        Me.lblLocalVF.Name = "lblLocalVF"
        Me.lblLocalVF.Size = New System.Drawing.Size(144, 14)
        Me.lblLocalVF.TabIndex = 6
        Me.lblLocalVF.Text = "          "
        '
        'lblTimeStamp
        '
        Me.lblTimeStamp.AutoSize = True
        Me.lblTimeStamp.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblTimeStamp.Location = New System.Drawing.Point(312, 56)
        Me.lblTimeStamp.Name = "lblTimeStamp"
        Me.lblTimeStamp.Size = New System.Drawing.Size(116, 14)
        Me.lblTimeStamp.TabIndex = 2
        Me.lblTimeStamp.Text = "Zeitsignatur§08840§"
        '
        'lblWikiPageTouched
        '
        Me.lblWikiPageTouched.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.lblWikiPageTouched.Location = New System.Drawing.Point(312, 112)
        Me.lblWikiPageTouched.Name = "lblWikiPageTouched"
        Me.lblWikiPageTouched.Size = New System.Drawing.Size(120, 14)
        Me.lblWikiPageTouched.TabIndex = 11
        Me.lblWikiPageTouched.Text = "          "
        '
        'lblLocalTimeStamp
        '
        Me.lblLocalTimeStamp.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.lblLocalTimeStamp.Location = New System.Drawing.Point(312, 88)
        Me.lblLocalTimeStamp.Name = "lblLocalTimeStamp"
        Me.lblLocalTimeStamp.Size = New System.Drawing.Size(120, 14)
        Me.lblLocalTimeStamp.TabIndex = 7
        Me.lblLocalTimeStamp.Text = "          "
        '
        'lblWikiPageEntries
        '
        Me.lblWikiPageEntries.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.lblWikiPageEntries.Location = New System.Drawing.Point(448, 112)
        Me.lblWikiPageEntries.Name = "lblWikiPageEntries"
        Me.lblWikiPageEntries.Size = New System.Drawing.Size(120, 14)
        Me.lblWikiPageEntries.TabIndex = 12
        Me.lblWikiPageEntries.Text = "          "
        '
        'lblLocalEntries
        '
        Me.lblLocalEntries.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.lblLocalEntries.Location = New System.Drawing.Point(448, 88)
        Me.lblLocalEntries.Name = "lblLocalEntries"
        Me.lblLocalEntries.Size = New System.Drawing.Size(120, 14)
        Me.lblLocalEntries.TabIndex = 8
        Me.lblLocalEntries.Text = "          "
        '
        'lblEntries
        '
        Me.lblEntries.AutoSize = True
        Me.lblEntries.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblEntries.Location = New System.Drawing.Point(448, 56)
        Me.lblEntries.Name = "lblEntries"
        Me.lblEntries.Size = New System.Drawing.Size(109, 14)
        Me.lblEntries.TabIndex = 3
        Me.lblEntries.Text = "V+einträge§08841§"
        '
        'lblName
        '
        Me.lblName.AutoSize = True
        Me.lblName.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblName.Location = New System.Drawing.Point(136, 56)
        Me.lblName.Name = "lblName"
        Me.lblName.Size = New System.Drawing.Size(80, 14)
        Me.lblName.TabIndex = 1
        Me.lblName.Text = "Name§08842§"
        '
        'lblLinHorizontal
        '
        Me.lblLinHorizontal.BackColor = System.Drawing.SystemColors.HighlightText
        Me.lblLinHorizontal.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblLinHorizontal.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLinHorizontal.ForeColor = System.Drawing.SystemColors.Highlight
        Me.lblLinHorizontal.Location = New System.Drawing.Point(24, 76)
        Me.lblLinHorizontal.Name = "lblLinHorizontal"
        Me.lblLinHorizontal.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblLinHorizontal.Size = New System.Drawing.Size(544, 1)
        Me.lblLinHorizontal.TabIndex = 4
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.SystemColors.HighlightText
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.SystemColors.Highlight
        Me.Label2.Location = New System.Drawing.Point(120, 56)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(1, 72)
        Me.Label2.TabIndex = 0
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Label3.Location = New System.Drawing.Point(24, 24)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(457, 14)
        Me.Label3.TabIndex = 18
        Me.Label3.Text = "Der+V+trainer prüft, ob eine aktuellere Version der V+datei verfügbar ist ...§0884" & _
            "3§"
        '
        'lblTime
        '
        Me.lblTime.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.lblTime.Location = New System.Drawing.Point(512, 176)
        Me.lblTime.Name = "lblTime"
        Me.lblTime.Size = New System.Drawing.Size(56, 14)
        Me.lblTime.TabIndex = 19
        Me.lblTime.Text = "     "
        Me.lblTime.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'frmWikiDownload
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.BackColor = System.Drawing.SystemColors.Highlight
        Me.ClientSize = New System.Drawing.Size(585, 241)
        Me.Controls.Add(Me.lblWikiPage)
        Me.Controls.Add(Me.lblLocalVF)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.lblTime)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.lblLinHorizontal)
        Me.Controls.Add(Me.lblName)
        Me.Controls.Add(Me.lblWikiPageEntries)
        Me.Controls.Add(Me.lblLocalEntries)
        Me.Controls.Add(Me.lblEntries)
        Me.Controls.Add(Me.lblWikiPageTouched)
        Me.Controls.Add(Me.lblLocalTimeStamp)
        Me.Controls.Add(Me.lblTimeStamp)
        Me.Controls.Add(Me.lblWikiURL)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.lblWikiPageCapt)
        Me.Controls.Add(Me.lblLocalVFCapt)
        Me.Controls.Add(Me.lblStatus)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdOK)
        Me.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.HelpButton = True
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmWikiDownload"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = ""
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Public WithEvents cmdCancel As System.Windows.Forms.Button
    Public WithEvents cmdOK As System.Windows.Forms.Button
    Friend WithEvents lblStatus As System.Windows.Forms.Label
    Friend WithEvents lblLocalVFCapt As System.Windows.Forms.Label
    Friend WithEvents lblWikiPageCapt As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblWikiURL As System.Windows.Forms.Label
    Friend WithEvents lblWikiPage As System.Windows.Forms.Label
    Friend WithEvents lblLocalVF As System.Windows.Forms.Label
    Friend WithEvents lblTimeStamp As System.Windows.Forms.Label
    Friend WithEvents lblWikiPageTouched As System.Windows.Forms.Label
    Friend WithEvents lblLocalTimeStamp As System.Windows.Forms.Label
    Friend WithEvents lblWikiPageEntries As System.Windows.Forms.Label
    Friend WithEvents lblLocalEntries As System.Windows.Forms.Label
    Friend WithEvents lblEntries As System.Windows.Forms.Label
    Friend WithEvents lblName As System.Windows.Forms.Label
    Public WithEvents lblLinHorizontal As System.Windows.Forms.Label
    Public WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents lblTime As System.Windows.Forms.Label
    Friend WithEvents tmrTime As System.Windows.Forms.Timer
End Class
