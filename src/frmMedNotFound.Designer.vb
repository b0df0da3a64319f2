<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMedNotFound
#Region "Windows-Formularcode"
	Inherits System.Windows.Forms.Form
	
	'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
	<System.Diagnostics.DebuggerNonUserCode()> _
	Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
		If disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(disposing)
	End Sub
	
	'Wird vom Windows Form-Designer benötigt.
	Private components As System.ComponentModel.IContainer
	
	Public ToolTip1 As System.Windows.Forms.ToolTip
	Public WithEvents txtFile As System.Windows.Forms.TextBox
	Public WithEvents txtPath As System.Windows.Forms.TextBox
	Public WithEvents chkMedNotFoundDisabled As System.Windows.Forms.CheckBox
    Public WithEvents cmdOK As System.Windows.Forms.Button
    Public WithEvents cmdCancel As System.Windows.Forms.Button
	Public WithEvents lblFound As System.Windows.Forms.Label
	Public WithEvents lblFileCapt As System.Windows.Forms.Label
	Public WithEvents lblPathCapt As System.Windows.Forms.Label
    Public WithEvents lblMsg As System.Windows.Forms.Label
	Public WithEvents lblCheckPath As System.Windows.Forms.Label
	Public WithEvents lblCheckCD As System.Windows.Forms.Label
    Public WithEvents cmdMediaSourceDown_2 As System.Windows.Forms.Button
    Public WithEvents cmdMediaSourceDown_1 As System.Windows.Forms.Button
    Public WithEvents cmdMediaSourceUp_2 As System.Windows.Forms.Button
    Public WithEvents cmdMediaSourceUp_1 As System.Windows.Forms.Button
    Public WithEvents lblMediaSourceLang_2 As System.Windows.Forms.Label
    Friend WithEvents lstMediaSource_2 As System.Windows.Forms.ListBox
    Public WithEvents lblMediaSourceLang_1 As System.Windows.Forms.Label
    Friend WithEvents lstMediaSource_1 As System.Windows.Forms.ListBox
    Public WithEvents cmdMediaSourceDestForNew_2 As System.Windows.Forms.Button
    Public WithEvents cmdMediaSourceDestForNew_1 As System.Windows.Forms.Button
    Public WithEvents cmdMediaSourceDelete_2 As System.Windows.Forms.Button
    Public WithEvents cmdMediaSourceDelete_1 As System.Windows.Forms.Button
    Public WithEvents cmdMediaSourceEdit_2 As System.Windows.Forms.Button
    Public WithEvents cmdMediaSourceEdit_1 As System.Windows.Forms.Button
    Public WithEvents cmdMediaSourceAddColl_2 As System.Windows.Forms.Button
    Public WithEvents cmdMediaSourceAddFolder_2 As System.Windows.Forms.Button
    Public WithEvents cmdMediaSourceAddColl_1 As System.Windows.Forms.Button
    Public WithEvents cmdMediaSourceAddFolder_1 As System.Windows.Forms.Button
    Friend WithEvents pnlMediaSources As System.Windows.Forms.Panel

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.cmdMediaSourceDelete_2 = New System.Windows.Forms.Button()
        Me.cmdMediaSourceDelete_1 = New System.Windows.Forms.Button()
        Me.txtFile = New System.Windows.Forms.TextBox()
        Me.txtPath = New System.Windows.Forms.TextBox()
        Me.chkMedNotFoundDisabled = New System.Windows.Forms.CheckBox()
        Me.cmdOK = New System.Windows.Forms.Button()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.lblFound = New System.Windows.Forms.Label()
        Me.lblFileCapt = New System.Windows.Forms.Label()
        Me.lblPathCapt = New System.Windows.Forms.Label()
        Me.lblMsg = New System.Windows.Forms.Label()
        Me.lblCheckPath = New System.Windows.Forms.Label()
        Me.lblCheckCD = New System.Windows.Forms.Label()
        Me.cmdMediaSourceDown_2 = New System.Windows.Forms.Button()
        Me.cmdMediaSourceDown_1 = New System.Windows.Forms.Button()
        Me.cmdMediaSourceUp_2 = New System.Windows.Forms.Button()
        Me.cmdMediaSourceUp_1 = New System.Windows.Forms.Button()
        Me.lblMediaSourceLang_2 = New System.Windows.Forms.Label()
        Me.lstMediaSource_2 = New System.Windows.Forms.ListBox()
        Me.lblMediaSourceLang_1 = New System.Windows.Forms.Label()
        Me.lstMediaSource_1 = New System.Windows.Forms.ListBox()
        Me.cmdMediaSourceDestForNew_2 = New System.Windows.Forms.Button()
        Me.cmdMediaSourceDestForNew_1 = New System.Windows.Forms.Button()
        Me.cmdMediaSourceEdit_2 = New System.Windows.Forms.Button()
        Me.cmdMediaSourceEdit_1 = New System.Windows.Forms.Button()
        Me.cmdMediaSourceAddColl_2 = New System.Windows.Forms.Button()
        Me.cmdMediaSourceAddFolder_2 = New System.Windows.Forms.Button()
        Me.cmdMediaSourceAddColl_1 = New System.Windows.Forms.Button()
        Me.cmdMediaSourceAddFolder_1 = New System.Windows.Forms.Button()
        Me.pnlMediaSources = New System.Windows.Forms.Panel()
        Me.pnlMediaSources.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmdMediaSourceDelete_2
        '
        Me.cmdMediaSourceDelete_2.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdMediaSourceDelete_2.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdMediaSourceDelete_2.Enabled = False
        Me.cmdMediaSourceDelete_2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdMediaSourceDelete_2.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdMediaSourceDelete_2.Location = New System.Drawing.Point(464, 304)
        Me.cmdMediaSourceDelete_2.Name = "cmdMediaSourceDelete_2"
        Me.cmdMediaSourceDelete_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdMediaSourceDelete_2.Size = New System.Drawing.Size(80, 25)
        Me.cmdMediaSourceDelete_2.TabIndex = 24
        Me.cmdMediaSourceDelete_2.Text = "{{Media-Sammlung}} Entfernen§02130§"
        Me.ToolTip1.SetToolTip(Me.cmdMediaSourceDelete_2, "Entfernt den Verweis auf einen Ordner oder eine Sammlung. Der Ordner bzw. die Sammlung selbst wird nicht gelöscht.§02131§")
        Me.cmdMediaSourceDelete_2.UseVisualStyleBackColor = False
        '
        'cmdMediaSourceDelete_1
        '
        Me.cmdMediaSourceDelete_1.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdMediaSourceDelete_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdMediaSourceDelete_1.Enabled = False
        Me.cmdMediaSourceDelete_1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdMediaSourceDelete_1.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdMediaSourceDelete_1.Location = New System.Drawing.Point(464, 168)
        Me.cmdMediaSourceDelete_1.Name = "cmdMediaSourceDelete_1"
        Me.cmdMediaSourceDelete_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdMediaSourceDelete_1.Size = New System.Drawing.Size(80, 25)
        Me.cmdMediaSourceDelete_1.TabIndex = 15
        Me.cmdMediaSourceDelete_1.Text = "{{Media-Sammlung}} Entfernen§02132§"
        Me.ToolTip1.SetToolTip(Me.cmdMediaSourceDelete_1, "Entfernt den Verweis auf einen Ordner oder eine Sammlung. Der Ordner bzw. die Sammlung selbst wird nicht gelöscht.§02133§")
        Me.cmdMediaSourceDelete_1.UseVisualStyleBackColor = False
        '
        'txtFile
        '
        Me.txtFile.AcceptsReturn = True
        Me.txtFile.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtFile.BackColor = System.Drawing.SystemColors.Control
        Me.txtFile.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtFile.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtFile.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFile.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtFile.Location = New System.Drawing.Point(128, 32)
        Me.txtFile.MaxLength = 0
        Me.txtFile.Name = "txtFile"
        Me.txtFile.ReadOnly = True
        Me.txtFile.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtFile.Size = New System.Drawing.Size(648, 15)
        Me.txtFile.TabIndex = 3
        '
        'txtPath
        '
        Me.txtPath.AcceptsReturn = True
        Me.txtPath.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtPath.BackColor = System.Drawing.SystemColors.Control
        Me.txtPath.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtPath.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtPath.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPath.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtPath.Location = New System.Drawing.Point(128, 16)
        Me.txtPath.MaxLength = 0
        Me.txtPath.Name = "txtPath"
        Me.txtPath.ReadOnly = True
        Me.txtPath.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtPath.Size = New System.Drawing.Size(648, 15)
        Me.txtPath.TabIndex = 1
        '
        'chkMedNotFoundDisabled
        '
        Me.chkMedNotFoundDisabled.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.chkMedNotFoundDisabled.AutoSize = True
        Me.chkMedNotFoundDisabled.BackColor = System.Drawing.SystemColors.Control
        Me.chkMedNotFoundDisabled.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkMedNotFoundDisabled.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkMedNotFoundDisabled.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkMedNotFoundDisabled.Location = New System.Drawing.Point(24, 507)
        Me.chkMedNotFoundDisabled.Name = "chkMedNotFoundDisabled"
        Me.chkMedNotFoundDisabled.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkMedNotFoundDisabled.Size = New System.Drawing.Size(313, 18)
        Me.chkMedNotFoundDisabled.TabIndex = 7
        Me.chkMedNotFoundDisabled.Text = "Dieses Menü in dieser Sitzung &nicht mehr anzeigen§02134§"
        Me.chkMedNotFoundDisabled.UseVisualStyleBackColor = False
        '
        'cmdOK
        '
        Me.cmdOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdOK.BackColor = System.Drawing.SystemColors.Control
        Me.cmdOK.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdOK.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdOK.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdOK.Location = New System.Drawing.Point(512, 500)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdOK.Size = New System.Drawing.Size(88, 25)
        Me.cmdOK.TabIndex = 9
        Me.cmdOK.Text = "&OK§02135§"
        Me.cmdOK.UseVisualStyleBackColor = False
        '
        'cmdCancel
        '
        Me.cmdCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdCancel.BackColor = System.Drawing.SystemColors.Control
        Me.cmdCancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCancel.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdCancel.Location = New System.Drawing.Point(608, 500)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdCancel.Size = New System.Drawing.Size(168, 25)
        Me.cmdCancel.TabIndex = 8
        Me.cmdCancel.Text = "Ignorieren / &Abbrechen§02136§"
        Me.cmdCancel.UseVisualStyleBackColor = False
        '
        'lblFound
        '
        Me.lblFound.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblFound.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblFound.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblFound.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFound.ForeColor = System.Drawing.Color.White
        Me.lblFound.Location = New System.Drawing.Point(24, 468)
        Me.lblFound.Name = "lblFound"
        Me.lblFound.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblFound.Size = New System.Drawing.Size(752, 21)
        Me.lblFound.TabIndex = 6
        Me.lblFound.Text = "Datei gefunden! Bitte klicken Sie auf OK, um diesen Media-Pfad zu übernehmen.§02137§"
        Me.lblFound.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblFound.Visible = False
        '
        'lblFileCapt
        '
        Me.lblFileCapt.AutoSize = True
        Me.lblFileCapt.BackColor = System.Drawing.SystemColors.Control
        Me.lblFileCapt.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblFileCapt.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFileCapt.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblFileCapt.Location = New System.Drawing.Point(24, 32)
        Me.lblFileCapt.Name = "lblFileCapt"
        Me.lblFileCapt.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblFileCapt.Size = New System.Drawing.Size(130, 16)
        Me.lblFileCapt.TabIndex = 2
        Me.lblFileCapt.Text = "Media-Datei:§02138§"
        '
        'lblPathCapt
        '
        Me.lblPathCapt.AutoSize = True
        Me.lblPathCapt.BackColor = System.Drawing.SystemColors.Control
        Me.lblPathCapt.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPathCapt.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPathCapt.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblPathCapt.Location = New System.Drawing.Point(24, 16)
        Me.lblPathCapt.Name = "lblPathCapt"
        Me.lblPathCapt.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPathCapt.Size = New System.Drawing.Size(128, 16)
        Me.lblPathCapt.TabIndex = 0
        Me.lblPathCapt.Text = "Verzeichnis:§02139§"
        '
        'lblMsg
        '
        Me.lblMsg.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblMsg.BackColor = System.Drawing.SystemColors.Control
        Me.lblMsg.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblMsg.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMsg.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblMsg.Location = New System.Drawing.Point(24, 56)
        Me.lblMsg.Name = "lblMsg"
        Me.lblMsg.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblMsg.Size = New System.Drawing.Size(752, 48)
        Me.lblMsg.TabIndex = 4
        Me.lblMsg.Text = "#"
        '
        'lblCheckPath
        '
        Me.lblCheckPath.AutoSize = True
        Me.lblCheckPath.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblCheckPath.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblCheckPath.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCheckPath.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblCheckPath.Location = New System.Drawing.Point(8, 32)
        Me.lblCheckPath.Name = "lblCheckPath"
        Me.lblCheckPath.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblCheckPath.Size = New System.Drawing.Size(13, 14)
        Me.lblCheckPath.TabIndex = 7
        Me.lblCheckPath.Text = "#"
        '
        'lblCheckCD
        '
        Me.lblCheckCD.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblCheckCD.AutoSize = True
        Me.lblCheckCD.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblCheckCD.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblCheckCD.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCheckCD.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblCheckCD.Location = New System.Drawing.Point(8, 8)
        Me.lblCheckCD.Name = "lblCheckCD"
        Me.lblCheckCD.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblCheckCD.Size = New System.Drawing.Size(13, 14)
        Me.lblCheckCD.TabIndex = 6
        Me.lblCheckCD.Text = "#"
        Me.lblCheckCD.Visible = False
        '
        'cmdMediaSourceDown_2
        '
        Me.cmdMediaSourceDown_2.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdMediaSourceDown_2.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdMediaSourceDown_2.Enabled = False
        Me.cmdMediaSourceDown_2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdMediaSourceDown_2.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdMediaSourceDown_2.Location = New System.Drawing.Point(32, 264)
        Me.cmdMediaSourceDown_2.Name = "cmdMediaSourceDown_2"
        Me.cmdMediaSourceDown_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdMediaSourceDown_2.Size = New System.Drawing.Size(72, 25)
        Me.cmdMediaSourceDown_2.TabIndex = 20
        Me.cmdMediaSourceDown_2.Text = "Abwärts {{bewegen}}§02142§"
        Me.cmdMediaSourceDown_2.UseVisualStyleBackColor = False
        '
        'cmdMediaSourceDown_1
        '
        Me.cmdMediaSourceDown_1.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdMediaSourceDown_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdMediaSourceDown_1.Enabled = False
        Me.cmdMediaSourceDown_1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdMediaSourceDown_1.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdMediaSourceDown_1.Location = New System.Drawing.Point(32, 128)
        Me.cmdMediaSourceDown_1.Name = "cmdMediaSourceDown_1"
        Me.cmdMediaSourceDown_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdMediaSourceDown_1.Size = New System.Drawing.Size(72, 25)
        Me.cmdMediaSourceDown_1.TabIndex = 11
        Me.cmdMediaSourceDown_1.Text = "Abwärts {{bewegen}}§02143§"
        Me.cmdMediaSourceDown_1.UseVisualStyleBackColor = False
        '
        'cmdMediaSourceUp_2
        '
        Me.cmdMediaSourceUp_2.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdMediaSourceUp_2.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdMediaSourceUp_2.Enabled = False
        Me.cmdMediaSourceUp_2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdMediaSourceUp_2.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdMediaSourceUp_2.Location = New System.Drawing.Point(32, 232)
        Me.cmdMediaSourceUp_2.Name = "cmdMediaSourceUp_2"
        Me.cmdMediaSourceUp_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdMediaSourceUp_2.Size = New System.Drawing.Size(72, 25)
        Me.cmdMediaSourceUp_2.TabIndex = 19
        Me.cmdMediaSourceUp_2.Text = "Aufwärts {{bewegen}}§02144§"
        Me.cmdMediaSourceUp_2.UseVisualStyleBackColor = False
        '
        'cmdMediaSourceUp_1
        '
        Me.cmdMediaSourceUp_1.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdMediaSourceUp_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdMediaSourceUp_1.Enabled = False
        Me.cmdMediaSourceUp_1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdMediaSourceUp_1.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdMediaSourceUp_1.Location = New System.Drawing.Point(32, 96)
        Me.cmdMediaSourceUp_1.Name = "cmdMediaSourceUp_1"
        Me.cmdMediaSourceUp_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdMediaSourceUp_1.Size = New System.Drawing.Size(72, 25)
        Me.cmdMediaSourceUp_1.TabIndex = 10
        Me.cmdMediaSourceUp_1.Text = "Aufwärts {{bewegen}}§02145§"
        Me.cmdMediaSourceUp_1.UseVisualStyleBackColor = False
        '
        'lblMediaSourceLang_2
        '
        Me.lblMediaSourceLang_2.AutoSize = True
        Me.lblMediaSourceLang_2.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblMediaSourceLang_2.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblMediaSourceLang_2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMediaSourceLang_2.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblMediaSourceLang_2.Location = New System.Drawing.Point(16, 208)
        Me.lblMediaSourceLang_2.Name = "lblMediaSourceLang_2"
        Me.lblMediaSourceLang_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblMediaSourceLang_2.Size = New System.Drawing.Size(106, 14)
        Me.lblMediaSourceLang_2.TabIndex = 17
        Me.lblMediaSourceLang_2.Text = "Sprache 2:§02146§"
        '
        'lstMediaSource_2
        '
        Me.lstMediaSource_2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lstMediaSource_2.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.lstMediaSource_2.FormattingEnabled = True
        Me.lstMediaSource_2.IntegralHeight = False
        Me.lstMediaSource_2.ItemHeight = 14
        Me.lstMediaSource_2.Location = New System.Drawing.Point(112, 208)
        Me.lstMediaSource_2.Name = "lstMediaSource_2"
        Me.lstMediaSource_2.Size = New System.Drawing.Size(605, 94)
        Me.lstMediaSource_2.TabIndex = 18
        '
        'lblMediaSourceLang_1
        '
        Me.lblMediaSourceLang_1.AutoSize = True
        Me.lblMediaSourceLang_1.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblMediaSourceLang_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblMediaSourceLang_1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMediaSourceLang_1.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblMediaSourceLang_1.Location = New System.Drawing.Point(16, 72)
        Me.lblMediaSourceLang_1.Name = "lblMediaSourceLang_1"
        Me.lblMediaSourceLang_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblMediaSourceLang_1.Size = New System.Drawing.Size(106, 14)
        Me.lblMediaSourceLang_1.TabIndex = 8
        Me.lblMediaSourceLang_1.Text = "Sprache 1:§02147§"
        '
        'lstMediaSource_1
        '
        Me.lstMediaSource_1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lstMediaSource_1.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.lstMediaSource_1.FormattingEnabled = True
        Me.lstMediaSource_1.IntegralHeight = False
        Me.lstMediaSource_1.ItemHeight = 14
        Me.lstMediaSource_1.Location = New System.Drawing.Point(112, 72)
        Me.lstMediaSource_1.Name = "lstMediaSource_1"
        Me.lstMediaSource_1.Size = New System.Drawing.Size(605, 94)
        Me.lstMediaSource_1.TabIndex = 9
        '
        'cmdMediaSourceDestForNew_2
        '
        Me.cmdMediaSourceDestForNew_2.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdMediaSourceDestForNew_2.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdMediaSourceDestForNew_2.Enabled = False
        Me.cmdMediaSourceDestForNew_2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdMediaSourceDestForNew_2.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdMediaSourceDestForNew_2.Location = New System.Drawing.Point(560, 304)
        Me.cmdMediaSourceDestForNew_2.Name = "cmdMediaSourceDestForNew_2"
        Me.cmdMediaSourceDestForNew_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdMediaSourceDestForNew_2.Size = New System.Drawing.Size(160, 25)
        Me.cmdMediaSourceDestForNew_2.TabIndex = 25
        Me.cmdMediaSourceDestForNew_2.Text = "Standard für neue Dateien§02148§"
        Me.cmdMediaSourceDestForNew_2.UseVisualStyleBackColor = False
        '
        'cmdMediaSourceDestForNew_1
        '
        Me.cmdMediaSourceDestForNew_1.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdMediaSourceDestForNew_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdMediaSourceDestForNew_1.Enabled = False
        Me.cmdMediaSourceDestForNew_1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdMediaSourceDestForNew_1.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdMediaSourceDestForNew_1.Location = New System.Drawing.Point(560, 168)
        Me.cmdMediaSourceDestForNew_1.Name = "cmdMediaSourceDestForNew_1"
        Me.cmdMediaSourceDestForNew_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdMediaSourceDestForNew_1.Size = New System.Drawing.Size(160, 25)
        Me.cmdMediaSourceDestForNew_1.TabIndex = 16
        Me.cmdMediaSourceDestForNew_1.Text = "Standard für neue Dateien§02149§"
        Me.cmdMediaSourceDestForNew_1.UseVisualStyleBackColor = False
        '
        'cmdMediaSourceEdit_2
        '
        Me.cmdMediaSourceEdit_2.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdMediaSourceEdit_2.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdMediaSourceEdit_2.Enabled = False
        Me.cmdMediaSourceEdit_2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdMediaSourceEdit_2.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdMediaSourceEdit_2.Location = New System.Drawing.Point(384, 304)
        Me.cmdMediaSourceEdit_2.Name = "cmdMediaSourceEdit_2"
        Me.cmdMediaSourceEdit_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdMediaSourceEdit_2.Size = New System.Drawing.Size(80, 25)
        Me.cmdMediaSourceEdit_2.TabIndex = 23
        Me.cmdMediaSourceEdit_2.Text = "{{Verweis}} Ändern§02150§"
        Me.cmdMediaSourceEdit_2.UseVisualStyleBackColor = False
        '
        'cmdMediaSourceEdit_1
        '
        Me.cmdMediaSourceEdit_1.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdMediaSourceEdit_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdMediaSourceEdit_1.Enabled = False
        Me.cmdMediaSourceEdit_1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdMediaSourceEdit_1.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdMediaSourceEdit_1.Location = New System.Drawing.Point(384, 168)
        Me.cmdMediaSourceEdit_1.Name = "cmdMediaSourceEdit_1"
        Me.cmdMediaSourceEdit_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdMediaSourceEdit_1.Size = New System.Drawing.Size(80, 25)
        Me.cmdMediaSourceEdit_1.TabIndex = 14
        Me.cmdMediaSourceEdit_1.Text = "{{Verweis}} Ändern§02151§"
        Me.cmdMediaSourceEdit_1.UseVisualStyleBackColor = False
        '
        'cmdMediaSourceAddColl_2
        '
        Me.cmdMediaSourceAddColl_2.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdMediaSourceAddColl_2.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdMediaSourceAddColl_2.Enabled = False
        Me.cmdMediaSourceAddColl_2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdMediaSourceAddColl_2.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdMediaSourceAddColl_2.Location = New System.Drawing.Point(112, 304)
        Me.cmdMediaSourceAddColl_2.Name = "cmdMediaSourceAddColl_2"
        Me.cmdMediaSourceAddColl_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdMediaSourceAddColl_2.Size = New System.Drawing.Size(128, 25)
        Me.cmdMediaSourceAddColl_2.TabIndex = 21
        Me.cmdMediaSourceAddColl_2.Text = "Sammlung hinzufügen§02152§"
        Me.cmdMediaSourceAddColl_2.UseVisualStyleBackColor = False
        '
        'cmdMediaSourceAddFolder_2
        '
        Me.cmdMediaSourceAddFolder_2.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdMediaSourceAddFolder_2.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdMediaSourceAddFolder_2.Enabled = False
        Me.cmdMediaSourceAddFolder_2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdMediaSourceAddFolder_2.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdMediaSourceAddFolder_2.Location = New System.Drawing.Point(240, 304)
        Me.cmdMediaSourceAddFolder_2.Name = "cmdMediaSourceAddFolder_2"
        Me.cmdMediaSourceAddFolder_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdMediaSourceAddFolder_2.Size = New System.Drawing.Size(128, 25)
        Me.cmdMediaSourceAddFolder_2.TabIndex = 22
        Me.cmdMediaSourceAddFolder_2.Text = "Ordner hinzufügen§02153§"
        Me.cmdMediaSourceAddFolder_2.UseVisualStyleBackColor = False
        '
        'cmdMediaSourceAddColl_1
        '
        Me.cmdMediaSourceAddColl_1.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdMediaSourceAddColl_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdMediaSourceAddColl_1.Enabled = False
        Me.cmdMediaSourceAddColl_1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdMediaSourceAddColl_1.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdMediaSourceAddColl_1.Location = New System.Drawing.Point(112, 168)
        Me.cmdMediaSourceAddColl_1.Name = "cmdMediaSourceAddColl_1"
        Me.cmdMediaSourceAddColl_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdMediaSourceAddColl_1.Size = New System.Drawing.Size(128, 25)
        Me.cmdMediaSourceAddColl_1.TabIndex = 12
        Me.cmdMediaSourceAddColl_1.Text = "Sammlung hinzufügen§02154§"
        Me.cmdMediaSourceAddColl_1.UseVisualStyleBackColor = False
        '
        'cmdMediaSourceAddFolder_1
        '
        Me.cmdMediaSourceAddFolder_1.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdMediaSourceAddFolder_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdMediaSourceAddFolder_1.Enabled = False
        Me.cmdMediaSourceAddFolder_1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdMediaSourceAddFolder_1.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdMediaSourceAddFolder_1.Location = New System.Drawing.Point(240, 168)
        Me.cmdMediaSourceAddFolder_1.Name = "cmdMediaSourceAddFolder_1"
        Me.cmdMediaSourceAddFolder_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdMediaSourceAddFolder_1.Size = New System.Drawing.Size(128, 25)
        Me.cmdMediaSourceAddFolder_1.TabIndex = 13
        Me.cmdMediaSourceAddFolder_1.Text = "Ordner hinzufügen§02155§"
        Me.cmdMediaSourceAddFolder_1.UseVisualStyleBackColor = False
        '
        'pnlMediaSources
        '
        Me.pnlMediaSources.BackColor = System.Drawing.SystemColors.Highlight
        Me.pnlMediaSources.Controls.Add(Me.lstMediaSource_2)
        Me.pnlMediaSources.Controls.Add(Me.lstMediaSource_1)
        Me.pnlMediaSources.Controls.Add(Me.cmdMediaSourceDestForNew_2)
        Me.pnlMediaSources.Controls.Add(Me.cmdMediaSourceDestForNew_1)
        Me.pnlMediaSources.Controls.Add(Me.cmdMediaSourceDelete_2)
        Me.pnlMediaSources.Controls.Add(Me.cmdMediaSourceDelete_1)
        Me.pnlMediaSources.Controls.Add(Me.cmdMediaSourceEdit_2)
        Me.pnlMediaSources.Controls.Add(Me.cmdMediaSourceEdit_1)
        Me.pnlMediaSources.Controls.Add(Me.cmdMediaSourceAddColl_2)
        Me.pnlMediaSources.Controls.Add(Me.cmdMediaSourceAddFolder_2)
        Me.pnlMediaSources.Controls.Add(Me.cmdMediaSourceAddColl_1)
        Me.pnlMediaSources.Controls.Add(Me.cmdMediaSourceAddFolder_1)
        Me.pnlMediaSources.Controls.Add(Me.cmdMediaSourceDown_2)
        Me.pnlMediaSources.Controls.Add(Me.cmdMediaSourceDown_1)
        Me.pnlMediaSources.Controls.Add(Me.cmdMediaSourceUp_2)
        Me.pnlMediaSources.Controls.Add(Me.cmdMediaSourceUp_1)
        Me.pnlMediaSources.Controls.Add(Me.lblMediaSourceLang_2)
        Me.pnlMediaSources.Controls.Add(Me.lblMediaSourceLang_1)
        Me.pnlMediaSources.Controls.Add(Me.lblCheckPath)
        Me.pnlMediaSources.Controls.Add(Me.lblCheckCD)
        Me.pnlMediaSources.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.pnlMediaSources.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.pnlMediaSources.Location = New System.Drawing.Point(24, 120)
        Me.pnlMediaSources.Name = "pnlMediaSources"
        Me.pnlMediaSources.Size = New System.Drawing.Size(752, 348)
        Me.pnlMediaSources.TabIndex = 5
        '
        'frmMedNotFound
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(794, 540)
        Me.Controls.Add(Me.pnlMediaSources)
        Me.Controls.Add(Me.txtFile)
        Me.Controls.Add(Me.txtPath)
        Me.Controls.Add(Me.chkMedNotFoundDisabled)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.lblFound)
        Me.Controls.Add(Me.lblFileCapt)
        Me.Controls.Add(Me.lblPathCapt)
        Me.Controls.Add(Me.lblMsg)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.HelpButton = True
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(3, 22)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmMedNotFound"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.pnlMediaSources.ResumeLayout(False)
        Me.pnlMediaSources.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
#End Region 
End Class
