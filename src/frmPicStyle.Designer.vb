<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPicStyle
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
        Me.components = New System.ComponentModel.Container
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.cmdCancel = New System.Windows.Forms.Button
        Me.cmdOK = New System.Windows.Forms.Button
        Me.cmdResetPicSettings = New System.Windows.Forms.Button
        Me.pnlPic = New System.Windows.Forms.Panel
        Me.chkPicAdaptToCanvasHeight = New System.Windows.Forms.CheckBox
        Me.chkPicAdaptToCanvasWidth = New System.Windows.Forms.CheckBox
        Me.chkPicOwnLine = New System.Windows.Forms.CheckBox
        Me.chkPicAvoidVsb = New System.Windows.Forms.CheckBox
        Me.chkPicBorder = New System.Windows.Forms.CheckBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.lblPicZoom = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.chkPicSizeMin = New System.Windows.Forms.CheckBox
        Me.cboPicBackColorSource = New System.Windows.Forms.ComboBox
        Me.chkPicSizeMax = New System.Windows.Forms.CheckBox
        Me.cboPicBorderColorSource = New System.Windows.Forms.ComboBox
        Me.txtPicBorderWidth = New System.Windows.Forms.TextBox
        Me.lblPicBorderColor = New System.Windows.Forms.Label
        Me.lblPicSizeMaxUnit = New System.Windows.Forms.Label
        Me.txtPicZoom = New System.Windows.Forms.TextBox
        Me.lblPicSizeMinUnit = New System.Windows.Forms.Label
        Me.lblPicZoomPerc = New System.Windows.Forms.Label
        Me.chkPicBackColor = New System.Windows.Forms.CheckBox
        Me.lblPicBackColor = New System.Windows.Forms.Label
        Me.txtPicHeightMax = New System.Windows.Forms.TextBox
        Me.lblPicBorderWidthUnit = New System.Windows.Forms.Label
        Me.lblPicSizeMaxX = New System.Windows.Forms.Label
        Me.txtPicWidthMin = New System.Windows.Forms.TextBox
        Me.txtPicWidthMax = New System.Windows.Forms.TextBox
        Me.lblPicSizeMinX = New System.Windows.Forms.Label
        Me.txtPicHeightMin = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.chkPicEmbedded = New System.Windows.Forms.CheckBox
        Me.pnlPic.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmdCancel
        '
        Me.cmdCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdCancel.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdCancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCancel.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCancel.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdCancel.Location = New System.Drawing.Point(248, 400)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdCancel.Size = New System.Drawing.Size(96, 25)
        Me.cmdCancel.TabIndex = 5
        Me.cmdCancel.Text = "&Abbrechen§06452§"
        Me.cmdCancel.UseVisualStyleBackColor = False
        '
        'cmdOK
        '
        Me.cmdOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdOK.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdOK.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdOK.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdOK.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdOK.Location = New System.Drawing.Point(144, 400)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdOK.Size = New System.Drawing.Size(96, 25)
        Me.cmdOK.TabIndex = 4
        Me.cmdOK.Text = "&OK§06453§"
        Me.cmdOK.UseVisualStyleBackColor = False
        '
        'cmdResetPicSettings
        '
        Me.cmdResetPicSettings.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdResetPicSettings.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.cmdResetPicSettings.Location = New System.Drawing.Point(16, 400)
        Me.cmdResetPicSettings.Name = "cmdResetPicSettings"
        Me.cmdResetPicSettings.Size = New System.Drawing.Size(120, 23)
        Me.cmdResetPicSettings.TabIndex = 3
        Me.cmdResetPicSettings.Text = "Voreinstellungen§06454§"
        Me.cmdResetPicSettings.UseVisualStyleBackColor = False
        '
        'pnlPic
        '
        Me.pnlPic.Controls.Add(Me.lblPicBorderWidthUnit)
        Me.pnlPic.Controls.Add(Me.txtPicBorderWidth)
        Me.pnlPic.Controls.Add(Me.txtPicHeightMax)
        Me.pnlPic.Controls.Add(Me.lblPicSizeMaxX)
        Me.pnlPic.Controls.Add(Me.lblPicSizeMinX)
        Me.pnlPic.Controls.Add(Me.txtPicHeightMin)
        Me.pnlPic.Controls.Add(Me.txtPicWidthMin)
        Me.pnlPic.Controls.Add(Me.txtPicWidthMax)
        Me.pnlPic.Controls.Add(Me.txtPicZoom)
        Me.pnlPic.Controls.Add(Me.chkPicAdaptToCanvasHeight)
        Me.pnlPic.Controls.Add(Me.chkPicAdaptToCanvasWidth)
        Me.pnlPic.Controls.Add(Me.chkPicOwnLine)
        Me.pnlPic.Controls.Add(Me.chkPicAvoidVsb)
        Me.pnlPic.Controls.Add(Me.chkPicBorder)
        Me.pnlPic.Controls.Add(Me.Label3)
        Me.pnlPic.Controls.Add(Me.lblPicZoom)
        Me.pnlPic.Controls.Add(Me.Label2)
        Me.pnlPic.Controls.Add(Me.chkPicSizeMin)
        Me.pnlPic.Controls.Add(Me.cboPicBackColorSource)
        Me.pnlPic.Controls.Add(Me.chkPicSizeMax)
        Me.pnlPic.Controls.Add(Me.cboPicBorderColorSource)
        Me.pnlPic.Controls.Add(Me.lblPicBorderColor)
        Me.pnlPic.Controls.Add(Me.lblPicSizeMaxUnit)
        Me.pnlPic.Controls.Add(Me.lblPicSizeMinUnit)
        Me.pnlPic.Controls.Add(Me.lblPicZoomPerc)
        Me.pnlPic.Controls.Add(Me.chkPicBackColor)
        Me.pnlPic.Controls.Add(Me.lblPicBackColor)
        Me.pnlPic.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.pnlPic.Location = New System.Drawing.Point(16, 64)
        Me.pnlPic.Name = "pnlPic"
        Me.pnlPic.Size = New System.Drawing.Size(336, 328)
        Me.pnlPic.TabIndex = 2
        Me.pnlPic.Visible = False
        '
        'chkPicAdaptToCanvasHeight
        '
        Me.chkPicAdaptToCanvasHeight.AutoSize = True
        Me.chkPicAdaptToCanvasHeight.BackColor = System.Drawing.SystemColors.Highlight
        Me.chkPicAdaptToCanvasHeight.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkPicAdaptToCanvasHeight.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkPicAdaptToCanvasHeight.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.chkPicAdaptToCanvasHeight.Location = New System.Drawing.Point(8, 152)
        Me.chkPicAdaptToCanvasHeight.Name = "chkPicAdaptToCanvasHeight"
        Me.chkPicAdaptToCanvasHeight.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkPicAdaptToCanvasHeight.Size = New System.Drawing.Size(280, 18)
        Me.chkPicAdaptToCanvasHeight.TabIndex = 16
        Me.chkPicAdaptToCanvasHeight.Text = "Höhe ggf. auf Anzeigefeld-Höhe verkleinern§06470§"
        Me.chkPicAdaptToCanvasHeight.UseVisualStyleBackColor = False
        '
        'chkPicAdaptToCanvasWidth
        '
        Me.chkPicAdaptToCanvasWidth.AutoSize = True
        Me.chkPicAdaptToCanvasWidth.BackColor = System.Drawing.SystemColors.Highlight
        Me.chkPicAdaptToCanvasWidth.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkPicAdaptToCanvasWidth.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkPicAdaptToCanvasWidth.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.chkPicAdaptToCanvasWidth.Location = New System.Drawing.Point(8, 128)
        Me.chkPicAdaptToCanvasWidth.Name = "chkPicAdaptToCanvasWidth"
        Me.chkPicAdaptToCanvasWidth.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkPicAdaptToCanvasWidth.Size = New System.Drawing.Size(286, 18)
        Me.chkPicAdaptToCanvasWidth.TabIndex = 15
        Me.chkPicAdaptToCanvasWidth.Text = "Breite ggf. auf Anzeigefeld-Breite verkleinern§06455§"
        Me.chkPicAdaptToCanvasWidth.UseVisualStyleBackColor = False
        '
        'chkPicOwnLine
        '
        Me.chkPicOwnLine.AutoSize = True
        Me.chkPicOwnLine.BackColor = System.Drawing.SystemColors.Highlight
        Me.chkPicOwnLine.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkPicOwnLine.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkPicOwnLine.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.chkPicOwnLine.Location = New System.Drawing.Point(8, 0)
        Me.chkPicOwnLine.Name = "chkPicOwnLine"
        Me.chkPicOwnLine.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkPicOwnLine.Size = New System.Drawing.Size(230, 18)
        Me.chkPicOwnLine.TabIndex = 0
        Me.chkPicOwnLine.Text = "Jedes Bild auf einer eigenen Zeile§06456§"
        Me.chkPicOwnLine.UseVisualStyleBackColor = False
        '
        'chkPicAvoidVsb
        '
        Me.chkPicAvoidVsb.AutoSize = True
        Me.chkPicAvoidVsb.BackColor = System.Drawing.SystemColors.Highlight
        Me.chkPicAvoidVsb.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkPicAvoidVsb.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkPicAvoidVsb.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.chkPicAvoidVsb.Location = New System.Drawing.Point(8, 176)
        Me.chkPicAvoidVsb.Name = "chkPicAvoidVsb"
        Me.chkPicAvoidVsb.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkPicAvoidVsb.Size = New System.Drawing.Size(341, 18)
        Me.chkPicAvoidVsb.TabIndex = 17
        Me.chkPicAvoidVsb.Text = "Höhe ggf. weiter verkleinern, um Text mit unterzubringen§06457§"
        Me.chkPicAvoidVsb.UseVisualStyleBackColor = False
        '
        'chkPicBorder
        '
        Me.chkPicBorder.AutoSize = True
        Me.chkPicBorder.BackColor = System.Drawing.SystemColors.Highlight
        Me.chkPicBorder.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkPicBorder.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkPicBorder.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.chkPicBorder.Location = New System.Drawing.Point(8, 280)
        Me.chkPicBorder.Name = "chkPicBorder"
        Me.chkPicBorder.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkPicBorder.Size = New System.Drawing.Size(188, 18)
        Me.chkPicBorder.TabIndex = 22
        Me.chkPicBorder.Text = "Rahmen anzeigen, Breite {{X Bildpunkte}}§06458§"
        Me.chkPicBorder.UseVisualStyleBackColor = False
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.SystemColors.Highlight
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Label3.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.Label3.Location = New System.Drawing.Point(8, 208)
        Me.Label3.Name = "Label3"
        Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label3.Size = New System.Drawing.Size(236, 14)
        Me.Label3.TabIndex = 18
        Me.Label3.Text = "Farben (Hintergrund und Rahmen)§06459§"
        '
        'lblPicZoom
        '
        Me.lblPicZoom.AutoSize = True
        Me.lblPicZoom.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblPicZoom.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPicZoom.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.lblPicZoom.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblPicZoom.Location = New System.Drawing.Point(8, 56)
        Me.lblPicZoom.Name = "lblPicZoom"
        Me.lblPicZoom.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPicZoom.Size = New System.Drawing.Size(202, 14)
        Me.lblPicZoom.TabIndex = 2
        Me.lblPicZoom.Text = "Zoom gegenüber Originalgröße:§06460§"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.SystemColors.Highlight
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Label2.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.Label2.Location = New System.Drawing.Point(8, 32)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(102, 14)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Bildgröße§06461§"
        '
        'chkPicSizeMin
        '
        Me.chkPicSizeMin.AutoSize = True
        Me.chkPicSizeMin.BackColor = System.Drawing.SystemColors.Highlight
        Me.chkPicSizeMin.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkPicSizeMin.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkPicSizeMin.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.chkPicSizeMin.Location = New System.Drawing.Point(8, 80)
        Me.chkPicSizeMin.Name = "chkPicSizeMin"
        Me.chkPicSizeMin.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkPicSizeMin.Size = New System.Drawing.Size(143, 18)
        Me.chkPicSizeMin.TabIndex = 5
        Me.chkPicSizeMin.Text = "Mindest-Größe:§06462§"
        Me.chkPicSizeMin.UseVisualStyleBackColor = False
        '
        'cboPicBackColorSource
        '
        Me.cboPicBackColorSource.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPicBackColorSource.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.cboPicBackColorSource.FormattingEnabled = True
        Me.cboPicBackColorSource.Location = New System.Drawing.Point(24, 253)
        Me.cboPicBackColorSource.Name = "cboPicBackColorSource"
        Me.cboPicBackColorSource.Size = New System.Drawing.Size(160, 22)
        Me.cboPicBackColorSource.TabIndex = 20
        '
        'chkPicSizeMax
        '
        Me.chkPicSizeMax.AutoSize = True
        Me.chkPicSizeMax.BackColor = System.Drawing.SystemColors.Highlight
        Me.chkPicSizeMax.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkPicSizeMax.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkPicSizeMax.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.chkPicSizeMax.Location = New System.Drawing.Point(8, 104)
        Me.chkPicSizeMax.Name = "chkPicSizeMax"
        Me.chkPicSizeMax.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkPicSizeMax.Size = New System.Drawing.Size(149, 18)
        Me.chkPicSizeMax.TabIndex = 10
        Me.chkPicSizeMax.Text = "Maximale Größe:§06463§"
        Me.chkPicSizeMax.UseVisualStyleBackColor = False
        '
        'cboPicBorderColorSource
        '
        Me.cboPicBorderColorSource.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPicBorderColorSource.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.cboPicBorderColorSource.FormattingEnabled = True
        Me.cboPicBorderColorSource.Location = New System.Drawing.Point(24, 301)
        Me.cboPicBorderColorSource.Name = "cboPicBorderColorSource"
        Me.cboPicBorderColorSource.Size = New System.Drawing.Size(160, 22)
        Me.cboPicBorderColorSource.TabIndex = 25
        '
        'txtPicBorderWidth
        '
        Me.txtPicBorderWidth.AcceptsReturn = True
        Me.txtPicBorderWidth.BackColor = System.Drawing.SystemColors.Window
        Me.txtPicBorderWidth.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtPicBorderWidth.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.txtPicBorderWidth.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtPicBorderWidth.Location = New System.Drawing.Point(192, 277)
        Me.txtPicBorderWidth.MaxLength = 0
        Me.txtPicBorderWidth.Name = "txtPicBorderWidth"
        Me.txtPicBorderWidth.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtPicBorderWidth.Size = New System.Drawing.Size(40, 20)
        Me.txtPicBorderWidth.TabIndex = 23
        Me.txtPicBorderWidth.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblPicBorderColor
        '
        Me.lblPicBorderColor.BackColor = System.Drawing.Color.White
        Me.lblPicBorderColor.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblPicBorderColor.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPicBorderColor.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPicBorderColor.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblPicBorderColor.Location = New System.Drawing.Point(192, 301)
        Me.lblPicBorderColor.Name = "lblPicBorderColor"
        Me.lblPicBorderColor.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPicBorderColor.Size = New System.Drawing.Size(40, 20)
        Me.lblPicBorderColor.TabIndex = 26
        '
        'lblPicSizeMaxUnit
        '
        Me.lblPicSizeMaxUnit.AutoSize = True
        Me.lblPicSizeMaxUnit.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblPicSizeMaxUnit.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPicSizeMaxUnit.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPicSizeMaxUnit.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblPicSizeMaxUnit.Location = New System.Drawing.Point(240, 104)
        Me.lblPicSizeMaxUnit.Name = "lblPicSizeMaxUnit"
        Me.lblPicSizeMaxUnit.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPicSizeMaxUnit.Size = New System.Drawing.Size(98, 14)
        Me.lblPicSizeMaxUnit.TabIndex = 14
        Me.lblPicSizeMaxUnit.Text = "Bildpunkte§06464§"
        '
        'txtPicZoom
        '
        Me.txtPicZoom.AcceptsReturn = True
        Me.txtPicZoom.BackColor = System.Drawing.SystemColors.Window
        Me.txtPicZoom.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtPicZoom.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.txtPicZoom.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtPicZoom.Location = New System.Drawing.Point(192, 53)
        Me.txtPicZoom.MaxLength = 0
        Me.txtPicZoom.Name = "txtPicZoom"
        Me.txtPicZoom.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtPicZoom.Size = New System.Drawing.Size(40, 20)
        Me.txtPicZoom.TabIndex = 3
        Me.txtPicZoom.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblPicSizeMinUnit
        '
        Me.lblPicSizeMinUnit.AutoSize = True
        Me.lblPicSizeMinUnit.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblPicSizeMinUnit.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPicSizeMinUnit.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPicSizeMinUnit.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblPicSizeMinUnit.Location = New System.Drawing.Point(240, 80)
        Me.lblPicSizeMinUnit.Name = "lblPicSizeMinUnit"
        Me.lblPicSizeMinUnit.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPicSizeMinUnit.Size = New System.Drawing.Size(98, 14)
        Me.lblPicSizeMinUnit.TabIndex = 9
        Me.lblPicSizeMinUnit.Text = "Bildpunkte§06465§"
        '
        'lblPicZoomPerc
        '
        Me.lblPicZoomPerc.AutoSize = True
        Me.lblPicZoomPerc.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblPicZoomPerc.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPicZoomPerc.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPicZoomPerc.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblPicZoomPerc.Location = New System.Drawing.Point(235, 56)
        Me.lblPicZoomPerc.Name = "lblPicZoomPerc"
        Me.lblPicZoomPerc.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPicZoomPerc.Size = New System.Drawing.Size(17, 14)
        Me.lblPicZoomPerc.TabIndex = 4
        Me.lblPicZoomPerc.Text = "%"
        '
        'chkPicBackColor
        '
        Me.chkPicBackColor.AutoSize = True
        Me.chkPicBackColor.BackColor = System.Drawing.SystemColors.Highlight
        Me.chkPicBackColor.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkPicBackColor.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkPicBackColor.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.chkPicBackColor.Location = New System.Drawing.Point(8, 232)
        Me.chkPicBackColor.Name = "chkPicBackColor"
        Me.chkPicBackColor.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkPicBackColor.Size = New System.Drawing.Size(349, 18)
        Me.chkPicBackColor.TabIndex = 19
        Me.chkPicBackColor.Text = "Bildhintergrund ausfüllen (z.B. für transparente GIF-Bilder)§06466§"
        Me.chkPicBackColor.UseVisualStyleBackColor = False
        '
        'lblPicBackColor
        '
        Me.lblPicBackColor.BackColor = System.Drawing.Color.White
        Me.lblPicBackColor.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblPicBackColor.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPicBackColor.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPicBackColor.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblPicBackColor.Location = New System.Drawing.Point(192, 253)
        Me.lblPicBackColor.Name = "lblPicBackColor"
        Me.lblPicBackColor.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPicBackColor.Size = New System.Drawing.Size(40, 20)
        Me.lblPicBackColor.TabIndex = 21
        '
        'txtPicHeightMax
        '
        Me.txtPicHeightMax.AcceptsReturn = True
        Me.txtPicHeightMax.BackColor = System.Drawing.SystemColors.Window
        Me.txtPicHeightMax.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtPicHeightMax.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.txtPicHeightMax.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtPicHeightMax.Location = New System.Drawing.Point(192, 101)
        Me.txtPicHeightMax.MaxLength = 0
        Me.txtPicHeightMax.Name = "txtPicHeightMax"
        Me.txtPicHeightMax.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtPicHeightMax.Size = New System.Drawing.Size(40, 20)
        Me.txtPicHeightMax.TabIndex = 13
        Me.txtPicHeightMax.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblPicBorderWidthUnit
        '
        Me.lblPicBorderWidthUnit.AutoSize = True
        Me.lblPicBorderWidthUnit.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblPicBorderWidthUnit.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPicBorderWidthUnit.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPicBorderWidthUnit.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblPicBorderWidthUnit.Location = New System.Drawing.Point(240, 280)
        Me.lblPicBorderWidthUnit.Name = "lblPicBorderWidthUnit"
        Me.lblPicBorderWidthUnit.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPicBorderWidthUnit.Size = New System.Drawing.Size(98, 14)
        Me.lblPicBorderWidthUnit.TabIndex = 24
        Me.lblPicBorderWidthUnit.Text = "Bildpunkte§06467§"
        '
        'lblPicSizeMaxX
        '
        Me.lblPicSizeMaxX.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblPicSizeMaxX.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPicSizeMaxX.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPicSizeMaxX.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblPicSizeMaxX.Location = New System.Drawing.Point(170, 104)
        Me.lblPicSizeMaxX.Name = "lblPicSizeMaxX"
        Me.lblPicSizeMaxX.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPicSizeMaxX.Size = New System.Drawing.Size(21, 14)
        Me.lblPicSizeMaxX.TabIndex = 12
        Me.lblPicSizeMaxX.Text = "x"
        Me.lblPicSizeMaxX.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'txtPicWidthMin
        '
        Me.txtPicWidthMin.AcceptsReturn = True
        Me.txtPicWidthMin.BackColor = System.Drawing.SystemColors.Window
        Me.txtPicWidthMin.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtPicWidthMin.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.txtPicWidthMin.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtPicWidthMin.Location = New System.Drawing.Point(128, 77)
        Me.txtPicWidthMin.MaxLength = 0
        Me.txtPicWidthMin.Name = "txtPicWidthMin"
        Me.txtPicWidthMin.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtPicWidthMin.Size = New System.Drawing.Size(40, 20)
        Me.txtPicWidthMin.TabIndex = 6
        Me.txtPicWidthMin.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtPicWidthMax
        '
        Me.txtPicWidthMax.AcceptsReturn = True
        Me.txtPicWidthMax.BackColor = System.Drawing.SystemColors.Window
        Me.txtPicWidthMax.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtPicWidthMax.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.txtPicWidthMax.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtPicWidthMax.Location = New System.Drawing.Point(128, 101)
        Me.txtPicWidthMax.MaxLength = 0
        Me.txtPicWidthMax.Name = "txtPicWidthMax"
        Me.txtPicWidthMax.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtPicWidthMax.Size = New System.Drawing.Size(40, 20)
        Me.txtPicWidthMax.TabIndex = 11
        Me.txtPicWidthMax.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblPicSizeMinX
        '
        Me.lblPicSizeMinX.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblPicSizeMinX.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPicSizeMinX.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPicSizeMinX.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblPicSizeMinX.Location = New System.Drawing.Point(170, 80)
        Me.lblPicSizeMinX.Name = "lblPicSizeMinX"
        Me.lblPicSizeMinX.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPicSizeMinX.Size = New System.Drawing.Size(21, 14)
        Me.lblPicSizeMinX.TabIndex = 7
        Me.lblPicSizeMinX.Text = "x"
        Me.lblPicSizeMinX.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'txtPicHeightMin
        '
        Me.txtPicHeightMin.AcceptsReturn = True
        Me.txtPicHeightMin.BackColor = System.Drawing.SystemColors.Window
        Me.txtPicHeightMin.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtPicHeightMin.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.txtPicHeightMin.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtPicHeightMin.Location = New System.Drawing.Point(192, 77)
        Me.txtPicHeightMin.MaxLength = 0
        Me.txtPicHeightMin.Name = "txtPicHeightMin"
        Me.txtPicHeightMin.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtPicHeightMin.Size = New System.Drawing.Size(40, 20)
        Me.txtPicHeightMin.TabIndex = 8
        Me.txtPicHeightMin.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.SystemColors.Highlight
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.Label1.Location = New System.Drawing.Point(24, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(206, 16)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Darstellung von Bildern§06468§"
        '
        'chkPicEmbedded
        '
        Me.chkPicEmbedded.AutoSize = True
        Me.chkPicEmbedded.BackColor = System.Drawing.SystemColors.Highlight
        Me.chkPicEmbedded.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkPicEmbedded.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkPicEmbedded.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.chkPicEmbedded.Location = New System.Drawing.Point(24, 44)
        Me.chkPicEmbedded.Name = "chkPicEmbedded"
        Me.chkPicEmbedded.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkPicEmbedded.Size = New System.Drawing.Size(305, 18)
        Me.chkPicEmbedded.TabIndex = 1
        Me.chkPicEmbedded.Text = "Bilder direkt in V+{{vocabulary}}-Anzeigefeldern darstellen§06469§"
        Me.chkPicEmbedded.UseVisualStyleBackColor = False
        '
        'frmPicStyle
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.BackColor = System.Drawing.SystemColors.Highlight
        Me.ClientSize = New System.Drawing.Size(370, 448)
        Me.Controls.Add(Me.cmdResetPicSettings)
        Me.Controls.Add(Me.pnlPic)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.chkPicEmbedded)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdOK)
        Me.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.HelpButton = True
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmPicStyle"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = ""
        Me.pnlPic.ResumeLayout(False)
        Me.pnlPic.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Public WithEvents cmdCancel As System.Windows.Forms.Button
    Public WithEvents cmdOK As System.Windows.Forms.Button
    Friend WithEvents cmdResetPicSettings As System.Windows.Forms.Button
    Friend WithEvents pnlPic As System.Windows.Forms.Panel
    Friend WithEvents chkPicOwnLine As System.Windows.Forms.CheckBox
    Friend WithEvents chkPicAvoidVsb As System.Windows.Forms.CheckBox
    Friend WithEvents chkPicBorder As System.Windows.Forms.CheckBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents lblPicZoom As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents chkPicSizeMin As System.Windows.Forms.CheckBox
    Friend WithEvents cboPicBackColorSource As System.Windows.Forms.ComboBox
    Friend WithEvents chkPicSizeMax As System.Windows.Forms.CheckBox
    Friend WithEvents cboPicBorderColorSource As System.Windows.Forms.ComboBox
    Friend WithEvents txtPicBorderWidth As System.Windows.Forms.TextBox
    Friend WithEvents lblPicBorderColor As System.Windows.Forms.Label
    Friend WithEvents lblPicSizeMaxUnit As System.Windows.Forms.Label
    Friend WithEvents txtPicZoom As System.Windows.Forms.TextBox
    Friend WithEvents lblPicSizeMinUnit As System.Windows.Forms.Label
    Friend WithEvents lblPicZoomPerc As System.Windows.Forms.Label
    Friend WithEvents chkPicBackColor As System.Windows.Forms.CheckBox
    Friend WithEvents lblPicBackColor As System.Windows.Forms.Label
    Friend WithEvents txtPicHeightMax As System.Windows.Forms.TextBox
    Friend WithEvents lblPicBorderWidthUnit As System.Windows.Forms.Label
    Friend WithEvents lblPicSizeMaxX As System.Windows.Forms.Label
    Friend WithEvents txtPicWidthMin As System.Windows.Forms.TextBox
    Friend WithEvents txtPicWidthMax As System.Windows.Forms.TextBox
    Friend WithEvents lblPicSizeMinX As System.Windows.Forms.Label
    Friend WithEvents txtPicHeightMin As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents chkPicEmbedded As System.Windows.Forms.CheckBox
    Friend WithEvents chkPicAdaptToCanvasWidth As System.Windows.Forms.CheckBox
    Friend WithEvents chkPicAdaptToCanvasHeight As System.Windows.Forms.CheckBox
End Class
