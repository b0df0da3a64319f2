Partial Class uctDBEdit
    Inherits System.Windows.Forms.UserControl


    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponentPart3()
        '
        'lblMedIcon_1_3
        '
        Me.lblMedIcon_1_3.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMedIcon_1_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblMedIcon_1_3.ImageKey = "MedTypeTxt16x16.bmp"
        Me.lblMedIcon_1_3.ImageList = Me.imlMedia
        Me.lblMedIcon_1_3.Location = New System.Drawing.Point(212, 36)
        Me.lblMedIcon_1_3.Name = "lblMedIcon_1_3"
        Me.lblMedIcon_1_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblMedIcon_1_3.Size = New System.Drawing.Size(16, 16)
        Me.lblMedIcon_1_3.TabIndex = 5
        '
        'lblMedIcon_1_2
        '
        Me.lblMedIcon_1_2.BackColor = System.Drawing.SystemColors.Control
        Me.lblMedIcon_1_2.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblMedIcon_1_2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMedIcon_1_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblMedIcon_1_2.ImageKey = "MedTypeVid16x16.bmp"
        Me.lblMedIcon_1_2.ImageList = Me.imlMedia
        Me.lblMedIcon_1_2.Location = New System.Drawing.Point(212, 20)
        Me.lblMedIcon_1_2.Name = "lblMedIcon_1_2"
        Me.lblMedIcon_1_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblMedIcon_1_2.Size = New System.Drawing.Size(16, 16)
        Me.lblMedIcon_1_2.TabIndex = 4
        '
        'lblMedIcon_1_1
        '
        Me.lblMedIcon_1_1.BackColor = System.Drawing.SystemColors.Control
        Me.lblMedIcon_1_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblMedIcon_1_1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMedIcon_1_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblMedIcon_1_1.ImageKey = "MedTypePic16x16.bmp"
        Me.lblMedIcon_1_1.ImageList = Me.imlMedia
        Me.lblMedIcon_1_1.Location = New System.Drawing.Point(8, 36)
        Me.lblMedIcon_1_1.Name = "lblMedIcon_1_1"
        Me.lblMedIcon_1_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblMedIcon_1_1.Size = New System.Drawing.Size(16, 16)
        Me.lblMedIcon_1_1.TabIndex = 2
        '
        'lblMedIcon_1_0
        '
        Me.lblMedIcon_1_0.BackColor = System.Drawing.SystemColors.Control
        Me.lblMedIcon_1_0.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblMedIcon_1_0.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMedIcon_1_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblMedIcon_1_0.ImageKey = "MedTypeAud16x16.bmp"
        Me.lblMedIcon_1_0.ImageList = Me.imlMedia
        Me.lblMedIcon_1_0.Location = New System.Drawing.Point(8, 20)
        Me.lblMedIcon_1_0.Name = "lblMedIcon_1_0"
        Me.lblMedIcon_1_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblMedIcon_1_0.Size = New System.Drawing.Size(16, 16)
        Me.lblMedIcon_1_0.TabIndex = 1
        '
        'txtMed_1_4
        '
        Me.txtMed_1_4.AcceptsReturn = True
        Me.txtMed_1_4.BackColor = System.Drawing.SystemColors.Window
        Me.txtMed_1_4.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtMed_1_4.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtMed_1_4.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMed_1_4.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtMed_1_4.Location = New System.Drawing.Point(28, 52)
        Me.txtMed_1_4.MaxLength = 0
        Me.txtMed_1_4.Name = "txtMed_1_4"
        Me.txtMed_1_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtMed_1_4.Size = New System.Drawing.Size(380, 13)
        Me.txtMed_1_4.TabIndex = 11
        '
        'txtMed_1_0
        '
        Me.txtMed_1_0.AcceptsReturn = True
        Me.txtMed_1_0.BackColor = System.Drawing.SystemColors.Window
        Me.txtMed_1_0.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtMed_1_0.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtMed_1_0.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMed_1_0.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtMed_1_0.Location = New System.Drawing.Point(28, 20)
        Me.txtMed_1_0.MaxLength = 0
        Me.txtMed_1_0.Name = "txtMed_1_0"
        Me.txtMed_1_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtMed_1_0.Size = New System.Drawing.Size(176, 13)
        Me.txtMed_1_0.TabIndex = 7
        '
        'hsbMed1
        '
        Me.hsbMed1.Cursor = System.Windows.Forms.Cursors.Default
        Me.hsbMed1.LargeChange = 1
        Me.hsbMed1.Location = New System.Drawing.Point(124, 78)
        Me.hsbMed1.Maximum = 1
        Me.hsbMed1.Minimum = 1
        Me.hsbMed1.Name = "hsbMed1"
        Me.hsbMed1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.hsbMed1.Size = New System.Drawing.Size(284, 13)
        Me.hsbMed1.TabIndex = 14
        Me.hsbMed1.TabStop = True
        Me.hsbMed1.Value = 1
        '
        'vsbMed1
        '
        Me.vsbMed1.Cursor = System.Windows.Forms.Cursors.Default
        Me.vsbMed1.LargeChange = 1
        Me.vsbMed1.Location = New System.Drawing.Point(416, 19)
        Me.vsbMed1.Maximum = 1
        Me.vsbMed1.Minimum = 1
        Me.vsbMed1.Name = "vsbMed1"
        Me.vsbMed1.Size = New System.Drawing.Size(13, 72)
        Me.vsbMed1.TabIndex = 0
        Me.vsbMed1.TabStop = True
        Me.vsbMed1.Value = 1
        '
        'txtMed_1_1
        '
        Me.txtMed_1_1.AcceptsReturn = True
        Me.txtMed_1_1.BackColor = System.Drawing.SystemColors.Window
        Me.txtMed_1_1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtMed_1_1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtMed_1_1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMed_1_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtMed_1_1.Location = New System.Drawing.Point(28, 36)
        Me.txtMed_1_1.MaxLength = 0
        Me.txtMed_1_1.Name = "txtMed_1_1"
        Me.txtMed_1_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtMed_1_1.Size = New System.Drawing.Size(176, 13)
        Me.txtMed_1_1.TabIndex = 8
        '
        'txtMed_1_2
        '
        Me.txtMed_1_2.AcceptsReturn = True
        Me.txtMed_1_2.BackColor = System.Drawing.SystemColors.Window
        Me.txtMed_1_2.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtMed_1_2.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtMed_1_2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMed_1_2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtMed_1_2.Location = New System.Drawing.Point(232, 20)
        Me.txtMed_1_2.MaxLength = 0
        Me.txtMed_1_2.Name = "txtMed_1_2"
        Me.txtMed_1_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtMed_1_2.Size = New System.Drawing.Size(176, 13)
        Me.txtMed_1_2.TabIndex = 9
        '
        'txtMed_1_3
        '
        Me.txtMed_1_3.AcceptsReturn = True
        Me.txtMed_1_3.BackColor = System.Drawing.SystemColors.Window
        Me.txtMed_1_3.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtMed_1_3.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtMed_1_3.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMed_1_3.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtMed_1_3.Location = New System.Drawing.Point(232, 36)
        Me.txtMed_1_3.MaxLength = 0
        Me.txtMed_1_3.Name = "txtMed_1_3"
        Me.txtMed_1_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtMed_1_3.Size = New System.Drawing.Size(176, 13)
        Me.txtMed_1_3.TabIndex = 10
        '
        'lblMed1Num
        '
        Me.lblMed1Num.BackColor = System.Drawing.SystemColors.Control
        Me.lblMed1Num.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblMed1Num.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMed1Num.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblMed1Num.Location = New System.Drawing.Point(80, 78)
        Me.lblMed1Num.Name = "lblMed1Num"
        Me.lblMed1Num.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblMed1Num.Size = New System.Drawing.Size(41, 17)
        Me.lblMed1Num.TabIndex = 12
        Me.lblMed1Num.Text = "1 / 1"
        Me.lblMed1Num.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblMed1Capt
        '
        Me.lblMed1Capt.AutoSize = True
        Me.lblMed1Capt.BackColor = System.Drawing.SystemColors.Control
        Me.lblMed1Capt.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblMed1Capt.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMed1Capt.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblMed1Capt.Location = New System.Drawing.Point(8, 0)
        Me.lblMed1Capt.Name = "lblMed1Capt"
        Me.lblMed1Capt.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblMed1Capt.Size = New System.Drawing.Size(96, 16)
        Me.lblMed1Capt.TabIndex = 0
        Me.lblMed1Capt.Text = "Media§00631§"
        '
        'pnlMed2
        '
        Me.pnlMed2.BackColor = System.Drawing.SystemColors.Control
        Me.pnlMed2.Controls.Add(Me.lblMed2Warning)
        Me.pnlMed2.Controls.Add(Me.lblMedIcon_2_4)
        Me.pnlMed2.Controls.Add(Me.lblMedIcon_2_3)
        Me.pnlMed2.Controls.Add(Me.lblMedIcon_2_2)
        Me.pnlMed2.Controls.Add(Me.lblMedIcon_2_1)
        Me.pnlMed2.Controls.Add(Me.lblMedIcon_2_0)
        Me.pnlMed2.Controls.Add(Me.cmdMed2)
        Me.pnlMed2.Controls.Add(Me.txtMed_2_4)
        Me.pnlMed2.Controls.Add(Me.txtMed_2_0)
        Me.pnlMed2.Controls.Add(Me.txtMed_2_1)
        Me.pnlMed2.Controls.Add(Me.txtMed_2_2)
        Me.pnlMed2.Controls.Add(Me.txtMed_2_3)
        Me.pnlMed2.Controls.Add(Me.hsbMed2)
        Me.pnlMed2.Controls.Add(Me.vsbMed2)
        Me.pnlMed2.Controls.Add(Me.lblMed2Num)
        Me.pnlMed2.Controls.Add(Me.lblMed2Capt)
        Me.pnlMed2.Cursor = System.Windows.Forms.Cursors.Default
        Me.pnlMed2.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pnlMed2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlMed2.Location = New System.Drawing.Point(552, 248)
        Me.pnlMed2.Name = "pnlMed2"
        Me.pnlMed2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.pnlMed2.Size = New System.Drawing.Size(440, 104)
        Me.pnlMed2.TabIndex = 9
        Me.pnlMed2.Visible = False
        '
        'lblMed2Warning
        '
        Me.lblMed2Warning.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblMed2Warning.BackColor = System.Drawing.SystemColors.Control
        Me.lblMed2Warning.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblMed2Warning.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMed2Warning.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblMed2Warning.Location = New System.Drawing.Point(256, 0)
        Me.lblMed2Warning.Name = "lblMed2Warning"
        Me.lblMed2Warning.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblMed2Warning.Size = New System.Drawing.Size(152, 16)
        Me.lblMed2Warning.TabIndex = 16
        Me.lblMed2Warning.Text = "#"
        Me.lblMed2Warning.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.lblMed2Warning.Visible = False
        '
        'lblMedIcon_2_4
        '
        Me.lblMedIcon_2_4.BackColor = System.Drawing.SystemColors.Control
        Me.lblMedIcon_2_4.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblMedIcon_2_4.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMedIcon_2_4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblMedIcon_2_4.ImageKey = "MedTypePho16x16.bmp"
        Me.lblMedIcon_2_4.ImageList = Me.imlMedia
        Me.lblMedIcon_2_4.Location = New System.Drawing.Point(8, 52)
        Me.lblMedIcon_2_4.Name = "lblMedIcon_2_4"
        Me.lblMedIcon_2_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblMedIcon_2_4.Size = New System.Drawing.Size(16, 16)
        Me.lblMedIcon_2_4.TabIndex = 5
        '
        'lblMedIcon_2_3
        '
        Me.lblMedIcon_2_3.BackColor = System.Drawing.SystemColors.Control
        Me.lblMedIcon_2_3.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblMedIcon_2_3.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMedIcon_2_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblMedIcon_2_3.ImageKey = "MedTypeTxt16x16.bmp"
        Me.lblMedIcon_2_3.ImageList = Me.imlMedia
        Me.lblMedIcon_2_3.Location = New System.Drawing.Point(212, 36)
        Me.lblMedIcon_2_3.Name = "lblMedIcon_2_3"
        Me.lblMedIcon_2_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblMedIcon_2_3.Size = New System.Drawing.Size(16, 16)
        Me.lblMedIcon_2_3.TabIndex = 4
        '
        'lblMedIcon_2_2
        '
        Me.lblMedIcon_2_2.BackColor = System.Drawing.SystemColors.Control
        Me.lblMedIcon_2_2.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblMedIcon_2_2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMedIcon_2_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblMedIcon_2_2.ImageKey = "MedTypeVid16x16.bmp"
        Me.lblMedIcon_2_2.ImageList = Me.imlMedia
        Me.lblMedIcon_2_2.Location = New System.Drawing.Point(212, 20)
        Me.lblMedIcon_2_2.Name = "lblMedIcon_2_2"
        Me.lblMedIcon_2_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblMedIcon_2_2.Size = New System.Drawing.Size(16, 16)
        Me.lblMedIcon_2_2.TabIndex = 3
        '
        'lblMedIcon_2_1
        '
        Me.lblMedIcon_2_1.BackColor = System.Drawing.SystemColors.Control
        Me.lblMedIcon_2_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblMedIcon_2_1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMedIcon_2_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblMedIcon_2_1.ImageKey = "MedTypePic16x16.bmp"
        Me.lblMedIcon_2_1.ImageList = Me.imlMedia
        Me.lblMedIcon_2_1.Location = New System.Drawing.Point(8, 36)
        Me.lblMedIcon_2_1.Name = "lblMedIcon_2_1"
        Me.lblMedIcon_2_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblMedIcon_2_1.Size = New System.Drawing.Size(16, 16)
        Me.lblMedIcon_2_1.TabIndex = 2
        '
        'lblMedIcon_2_0
        '
        Me.lblMedIcon_2_0.BackColor = System.Drawing.SystemColors.Control
        Me.lblMedIcon_2_0.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblMedIcon_2_0.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMedIcon_2_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblMedIcon_2_0.ImageKey = "MedTypeAud16x16.bmp"
        Me.lblMedIcon_2_0.ImageList = Me.imlMedia
        Me.lblMedIcon_2_0.Location = New System.Drawing.Point(8, 20)
        Me.lblMedIcon_2_0.Name = "lblMedIcon_2_0"
        Me.lblMedIcon_2_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblMedIcon_2_0.Size = New System.Drawing.Size(16, 16)
        Me.lblMedIcon_2_0.TabIndex = 1
        '
        'txtMed_2_4
        '
        Me.txtMed_2_4.AcceptsReturn = True
        Me.txtMed_2_4.BackColor = System.Drawing.SystemColors.Window
        Me.txtMed_2_4.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtMed_2_4.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtMed_2_4.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMed_2_4.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtMed_2_4.Location = New System.Drawing.Point(28, 52)
        Me.txtMed_2_4.MaxLength = 0
        Me.txtMed_2_4.Name = "txtMed_2_4"
        Me.txtMed_2_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtMed_2_4.Size = New System.Drawing.Size(380, 13)
        Me.txtMed_2_4.TabIndex = 10
        '
        'txtMed_2_0
        '
        Me.txtMed_2_0.AcceptsReturn = True
        Me.txtMed_2_0.BackColor = System.Drawing.SystemColors.Window
        Me.txtMed_2_0.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtMed_2_0.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtMed_2_0.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMed_2_0.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtMed_2_0.Location = New System.Drawing.Point(28, 20)
        Me.txtMed_2_0.MaxLength = 0
        Me.txtMed_2_0.Name = "txtMed_2_0"
        Me.txtMed_2_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtMed_2_0.Size = New System.Drawing.Size(176, 13)
        Me.txtMed_2_0.TabIndex = 6
        '
        'txtMed_2_1
        '
        Me.txtMed_2_1.AcceptsReturn = True
        Me.txtMed_2_1.BackColor = System.Drawing.SystemColors.Window
        Me.txtMed_2_1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtMed_2_1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtMed_2_1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMed_2_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtMed_2_1.Location = New System.Drawing.Point(28, 36)
        Me.txtMed_2_1.MaxLength = 0
        Me.txtMed_2_1.Name = "txtMed_2_1"
        Me.txtMed_2_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtMed_2_1.Size = New System.Drawing.Size(176, 13)
        Me.txtMed_2_1.TabIndex = 7
        '
        'txtMed_2_2
        '
        Me.txtMed_2_2.AcceptsReturn = True
        Me.txtMed_2_2.BackColor = System.Drawing.SystemColors.Window
        Me.txtMed_2_2.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtMed_2_2.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtMed_2_2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMed_2_2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtMed_2_2.Location = New System.Drawing.Point(232, 20)
        Me.txtMed_2_2.MaxLength = 0
        Me.txtMed_2_2.Name = "txtMed_2_2"
        Me.txtMed_2_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtMed_2_2.Size = New System.Drawing.Size(176, 13)
        Me.txtMed_2_2.TabIndex = 8
        '
        'txtMed_2_3
        '
        Me.txtMed_2_3.AcceptsReturn = True
        Me.txtMed_2_3.BackColor = System.Drawing.SystemColors.Window
        Me.txtMed_2_3.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtMed_2_3.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtMed_2_3.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMed_2_3.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtMed_2_3.Location = New System.Drawing.Point(232, 36)
        Me.txtMed_2_3.MaxLength = 0
        Me.txtMed_2_3.Name = "txtMed_2_3"
        Me.txtMed_2_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtMed_2_3.Size = New System.Drawing.Size(176, 13)
        Me.txtMed_2_3.TabIndex = 9
        '
        'hsbMed2
        '
        Me.hsbMed2.Cursor = System.Windows.Forms.Cursors.Default
        Me.hsbMed2.LargeChange = 1
        Me.hsbMed2.Location = New System.Drawing.Point(124, 78)
        Me.hsbMed2.Maximum = 1
        Me.hsbMed2.Minimum = 1
        Me.hsbMed2.Name = "hsbMed2"
        Me.hsbMed2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.hsbMed2.Size = New System.Drawing.Size(284, 13)
        Me.hsbMed2.TabIndex = 13
        Me.hsbMed2.TabStop = True
        Me.hsbMed2.Value = 1
        '
        'vsbMed2
        '
        Me.vsbMed2.Cursor = System.Windows.Forms.Cursors.Default
        Me.vsbMed2.LargeChange = 1
        Me.vsbMed2.Location = New System.Drawing.Point(416, 19)
        Me.vsbMed2.Maximum = 1
        Me.vsbMed2.Minimum = 1
        Me.vsbMed2.Name = "vsbMed2"
        Me.vsbMed2.Size = New System.Drawing.Size(13, 72)
        Me.vsbMed2.TabIndex = 14
        Me.vsbMed2.TabStop = True
        Me.vsbMed2.Value = 1
        '
        'lblMed2Num
        '
        Me.lblMed2Num.BackColor = System.Drawing.SystemColors.Control
        Me.lblMed2Num.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblMed2Num.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMed2Num.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblMed2Num.Location = New System.Drawing.Point(80, 78)
        Me.lblMed2Num.Name = "lblMed2Num"
        Me.lblMed2Num.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblMed2Num.Size = New System.Drawing.Size(41, 17)
        Me.lblMed2Num.TabIndex = 11
        Me.lblMed2Num.Text = "1 / 1"
        Me.lblMed2Num.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblMed2Capt
        '
        Me.lblMed2Capt.AutoSize = True
        Me.lblMed2Capt.BackColor = System.Drawing.SystemColors.Control
        Me.lblMed2Capt.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblMed2Capt.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMed2Capt.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblMed2Capt.Location = New System.Drawing.Point(8, 0)
        Me.lblMed2Capt.Name = "lblMed2Capt"
        Me.lblMed2Capt.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblMed2Capt.Size = New System.Drawing.Size(96, 16)
        Me.lblMed2Capt.TabIndex = 0
        Me.lblMed2Capt.Text = "Media§00633§"
        '
        'pnlView1
        '
        Me.pnlView1.BackColor = System.Drawing.SystemColors.Control
        Me.pnlView1.Controls.Add(Me.vsbView_1)
        Me.pnlView1.Controls.Add(Me.picView_1)
        Me.pnlView1.Controls.Add(Me.lblView1Capt)
        Me.pnlView1.Cursor = System.Windows.Forms.Cursors.Default
        Me.pnlView1.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pnlView1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlView1.Location = New System.Drawing.Point(112, 424)
        Me.pnlView1.Name = "pnlView1"
        Me.pnlView1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.pnlView1.Size = New System.Drawing.Size(440, 49)
        Me.pnlView1.TabIndex = 12
        Me.pnlView1.Visible = False
        '
        'vsbView_1
        '
        Me.vsbView_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.vsbView_1.LargeChange = 1
        Me.vsbView_1.Location = New System.Drawing.Point(416, 20)
        Me.vsbView_1.Maximum = 32767
        Me.vsbView_1.Name = "vsbView_1"
        Me.vsbView_1.Size = New System.Drawing.Size(13, 21)
        Me.vsbView_1.TabIndex = 1
        Me.vsbView_1.Visible = False
        '
        'picView_1
        '
        Me.picView_1.BackColor = System.Drawing.SystemColors.Window
        Me.picView_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.picView_1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.picView_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.picView_1.Location = New System.Drawing.Point(8, 20)
        Me.picView_1.Name = "picView_1"
        Me.picView_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.picView_1.Size = New System.Drawing.Size(408, 21)
        Me.picView_1.TabIndex = 76
        Me.picView_1.TabStop = False
        '
        'lblView1Capt
        '
        Me.lblView1Capt.AutoSize = True
        Me.lblView1Capt.BackColor = System.Drawing.SystemColors.Control
        Me.lblView1Capt.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblView1Capt.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblView1Capt.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblView1Capt.Location = New System.Drawing.Point(8, 0)
        Me.lblView1Capt.Name = "lblView1Capt"
        Me.lblView1Capt.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblView1Capt.Size = New System.Drawing.Size(115, 16)
        Me.lblView1Capt.TabIndex = 0
        Me.lblView1Capt.Text = "Vorschau§00634§"
        '
        'pnlView2
        '
        Me.pnlView2.BackColor = System.Drawing.SystemColors.Control
        Me.pnlView2.Controls.Add(Me.vsbView_2)
        Me.pnlView2.Controls.Add(Me.picView_2)
        Me.pnlView2.Controls.Add(Me.lblView2Capt)
        Me.pnlView2.Cursor = System.Windows.Forms.Cursors.Default
        Me.pnlView2.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pnlView2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlView2.Location = New System.Drawing.Point(552, 424)
        Me.pnlView2.Name = "pnlView2"
        Me.pnlView2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.pnlView2.Size = New System.Drawing.Size(440, 49)
        Me.pnlView2.TabIndex = 13
        Me.pnlView2.Visible = False
        '
        'vsbView_2
        '
        Me.vsbView_2.Cursor = System.Windows.Forms.Cursors.Default
        Me.vsbView_2.LargeChange = 1
        Me.vsbView_2.Location = New System.Drawing.Point(416, 20)
        Me.vsbView_2.Maximum = 32767
        Me.vsbView_2.Name = "vsbView_2"
        Me.vsbView_2.Size = New System.Drawing.Size(13, 21)
        Me.vsbView_2.TabIndex = 1
        Me.vsbView_2.Visible = False
        '
        'picView_2
        '
        Me.picView_2.BackColor = System.Drawing.SystemColors.Window
        Me.picView_2.Cursor = System.Windows.Forms.Cursors.Default
        Me.picView_2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.picView_2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.picView_2.Location = New System.Drawing.Point(8, 20)
        Me.picView_2.Name = "picView_2"
        Me.picView_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.picView_2.Size = New System.Drawing.Size(408, 21)
        Me.picView_2.TabIndex = 79
        Me.picView_2.TabStop = False
        '
        'lblView2Capt
        '
        Me.lblView2Capt.AutoSize = True
        Me.lblView2Capt.BackColor = System.Drawing.SystemColors.Control
        Me.lblView2Capt.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblView2Capt.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblView2Capt.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblView2Capt.Location = New System.Drawing.Point(8, 0)
        Me.lblView2Capt.Name = "lblView2Capt"
        Me.lblView2Capt.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblView2Capt.Size = New System.Drawing.Size(115, 16)
        Me.lblView2Capt.TabIndex = 0
        Me.lblView2Capt.Text = "Vorschau§00635§"
        '
        'pnlTab
        '
        Me.pnlTab.BackColor = System.Drawing.SystemColors.Control
        Me.pnlTab.Controls.Add(Me.cboCatEntry_1)
        Me.pnlTab.Controls.Add(Me.cboCatField_1)
        Me.pnlTab.Controls.Add(Me.lblTabCapt)
        Me.pnlTab.Cursor = System.Windows.Forms.Cursors.Default
        Me.pnlTab.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pnlTab.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlTab.Location = New System.Drawing.Point(112, 480)
        Me.pnlTab.Name = "pnlTab"
        Me.pnlTab.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.pnlTab.Size = New System.Drawing.Size(880, 49)
        Me.pnlTab.TabIndex = 14
        Me.pnlTab.Visible = False
        '
        'cboCatEntry_1
        '
        Me.cboCatEntry_1.BackColor = System.Drawing.SystemColors.Window
        Me.cboCatEntry_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboCatEntry_1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboCatEntry_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboCatEntry_1.FormattingEnabled = True
        Me.cboCatEntry_1.Location = New System.Drawing.Point(109, 18)
        Me.cboCatEntry_1.Name = "cboCatEntry_1"
        Me.cboCatEntry_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboCatEntry_1.Size = New System.Drawing.Size(755, 22)
        Me.cboCatEntry_1.TabIndex = 2
        '
        'cboCatField_1
        '
        Me.cboCatField_1.BackColor = System.Drawing.SystemColors.Window
        Me.cboCatField_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboCatField_1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCatField_1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboCatField_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboCatField_1.FormattingEnabled = True
        Me.cboCatField_1.Location = New System.Drawing.Point(8, 18)
        Me.cboCatField_1.Name = "cboCatField_1"
        Me.cboCatField_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboCatField_1.Size = New System.Drawing.Size(100, 22)
        Me.cboCatField_1.TabIndex = 1
        '
        'lblTabCapt
        '
        Me.lblTabCapt.AutoSize = True
        Me.lblTabCapt.BackColor = System.Drawing.SystemColors.Control
        Me.lblTabCapt.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblTabCapt.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTabCapt.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblTabCapt.Location = New System.Drawing.Point(8, 0)
        Me.lblTabCapt.Name = "lblTabCapt"
        Me.lblTabCapt.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblTabCapt.Size = New System.Drawing.Size(127, 16)
        Me.lblTabCapt.TabIndex = 0
        Me.lblTabCapt.Text = "Kategorien§00636§"
        '
        'pnlSearch
        '
        Me.pnlSearch.BackColor = System.Drawing.SystemColors.Highlight
        Me.pnlSearch.Controls.Add(Me.chkSearchFullWord)
        Me.pnlSearch.Controls.Add(Me.txtSearch)
        Me.pnlSearch.Controls.Add(Me.cboSpecialChar)
        Me.pnlSearch.Controls.Add(Me.chkSearchCase)
        Me.pnlSearch.Controls.Add(Me.pnlSearchOpt)
        Me.pnlSearch.Controls.Add(Me.cboSearchDirec)
        Me.pnlSearch.Controls.Add(Me.cboSearchFont)
        Me.pnlSearch.Controls.Add(Me.cboReplaceFont)
        Me.pnlSearch.Controls.Add(Me.txtReplace)
        Me.pnlSearch.Controls.Add(Me.lblSearchFor)
        Me.pnlSearch.Controls.Add(Me.lblReplace)
        Me.pnlSearch.Cursor = System.Windows.Forms.Cursors.Default
        Me.pnlSearch.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pnlSearch.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.pnlSearch.Location = New System.Drawing.Point(112, 536)
        Me.pnlSearch.Name = "pnlSearch"
        Me.pnlSearch.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.pnlSearch.Size = New System.Drawing.Size(880, 92)
        Me.pnlSearch.TabIndex = 15
        Me.pnlSearch.Visible = False
        '
        'chkSearchFullWord
        '
        Me.chkSearchFullWord.AutoSize = True
        Me.chkSearchFullWord.BackColor = System.Drawing.SystemColors.Highlight
        Me.chkSearchFullWord.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkSearchFullWord.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkSearchFullWord.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.chkSearchFullWord.Location = New System.Drawing.Point(296, 56)
        Me.chkSearchFullWord.Name = "chkSearchFullWord"
        Me.chkSearchFullWord.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkSearchFullWord.Size = New System.Drawing.Size(189, 18)
        Me.chkSearchFullWord.TabIndex = 9
        Me.chkSearchFullWord.Text = "Nur ganzes Wort suchen§00637§"
        Me.chkSearchFullWord.UseVisualStyleBackColor = False
        '
        'txtSearch
        '
        Me.txtSearch.AcceptsReturn = True
        Me.txtSearch.BackColor = System.Drawing.SystemColors.Window
        Me.txtSearch.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtSearch.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSearch.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtSearch.HideSelection = False
        Me.txtSearch.Location = New System.Drawing.Point(62, 8)
        Me.txtSearch.MaxLength = 0
        Me.txtSearch.Name = "txtSearch"
        Me.txtSearch.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtSearch.Size = New System.Drawing.Size(434, 20)
        Me.txtSearch.TabIndex = 1
        '
        'cboSpecialChar
        '
        Me.cboSpecialChar.BackColor = System.Drawing.SystemColors.Window
        Me.cboSpecialChar.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboSpecialChar.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSpecialChar.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboSpecialChar.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboSpecialChar.FormattingEnabled = True
        Me.cboSpecialChar.Location = New System.Drawing.Point(64, 32)
        Me.cboSpecialChar.Name = "cboSpecialChar"
        Me.cboSpecialChar.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboSpecialChar.Size = New System.Drawing.Size(434, 22)
        Me.cboSpecialChar.TabIndex = 3
        '
        'chkSearchCase
        '
        Me.chkSearchCase.AutoSize = True
        Me.chkSearchCase.BackColor = System.Drawing.SystemColors.Highlight
        Me.chkSearchCase.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkSearchCase.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkSearchCase.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.chkSearchCase.Location = New System.Drawing.Point(64, 56)
        Me.chkSearchCase.Name = "chkSearchCase"
        Me.chkSearchCase.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkSearchCase.Size = New System.Drawing.Size(231, 18)
        Me.chkSearchCase.TabIndex = 7
        Me.chkSearchCase.Text = "Groß- / Kleinschreibung beachten§00648§"
        Me.chkSearchCase.UseVisualStyleBackColor = False
        '
        'pnlSearchOpt
        '
        Me.pnlSearchOpt.BackColor = System.Drawing.SystemColors.Highlight
        Me.pnlSearchOpt.Controls.Add(Me.chkSearchLang_1)
        Me.pnlSearchOpt.Controls.Add(Me.chkSearchLang_2)
        Me.pnlSearchOpt.Controls.Add(Me.chkSearchCat)
        Me.pnlSearchOpt.Controls.Add(Me.cmdSearch)
        Me.pnlSearchOpt.Controls.Add(Me.cmdReplace)
        Me.pnlSearchOpt.Controls.Add(Me.chkSearchMed)
        Me.pnlSearchOpt.Controls.Add(Me.chkSearchAdd)
        Me.pnlSearchOpt.Controls.Add(Me.chkSearchPhr)
        Me.pnlSearchOpt.Controls.Add(Me.chkSearchWrd)
        Me.pnlSearchOpt.Controls.Add(Me.cmdReplaceAll)
        Me.pnlSearchOpt.Controls.Add(Me.lblSearchPos)
        Me.pnlSearchOpt.Cursor = System.Windows.Forms.Cursors.Default
        Me.pnlSearchOpt.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pnlSearchOpt.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.pnlSearchOpt.Location = New System.Drawing.Point(632, 8)
        Me.pnlSearchOpt.Name = "pnlSearchOpt"
        Me.pnlSearchOpt.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.pnlSearchOpt.Size = New System.Drawing.Size(241, 73)
        Me.pnlSearchOpt.TabIndex = 0
        '
        'chkSearchLang_1
        '
        Me.chkSearchLang_1.AutoSize = True
        Me.chkSearchLang_1.BackColor = System.Drawing.SystemColors.Highlight
        Me.chkSearchLang_1.Checked = True
        Me.chkSearchLang_1.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkSearchLang_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkSearchLang_1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkSearchLang_1.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.chkSearchLang_1.Location = New System.Drawing.Point(152, 0)
        Me.chkSearchLang_1.Name = "chkSearchLang_1"
        Me.chkSearchLang_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkSearchLang_1.Size = New System.Drawing.Size(118, 18)
        Me.chkSearchLang_1.TabIndex = 7
        Me.chkSearchLang_1.Text = "Sprache 1§00640§"
        Me.chkSearchLang_1.UseVisualStyleBackColor = False
        '
        'chkSearchLang_2
        '
        Me.chkSearchLang_2.AutoSize = True
        Me.chkSearchLang_2.BackColor = System.Drawing.SystemColors.Highlight
        Me.chkSearchLang_2.Checked = True
        Me.chkSearchLang_2.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkSearchLang_2.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkSearchLang_2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkSearchLang_2.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.chkSearchLang_2.Location = New System.Drawing.Point(152, 16)
        Me.chkSearchLang_2.Name = "chkSearchLang_2"
        Me.chkSearchLang_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkSearchLang_2.Size = New System.Drawing.Size(118, 18)
        Me.chkSearchLang_2.TabIndex = 8
        Me.chkSearchLang_2.Text = "Sprache 2§00641§"
        Me.chkSearchLang_2.UseVisualStyleBackColor = False
        '
        'chkSearchCat
        '
        Me.chkSearchCat.AutoSize = True
        Me.chkSearchCat.BackColor = System.Drawing.SystemColors.Highlight
        Me.chkSearchCat.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkSearchCat.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkSearchCat.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.chkSearchCat.Location = New System.Drawing.Point(152, 32)
        Me.chkSearchCat.Name = "chkSearchCat"
        Me.chkSearchCat.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkSearchCat.Size = New System.Drawing.Size(120, 18)
        Me.chkSearchCat.TabIndex = 9
        Me.chkSearchCat.Text = "Kategorien§00642§"
        Me.chkSearchCat.UseVisualStyleBackColor = False
        Me.chkSearchCat.Visible = False
        '
        'cmdSearch
        '
        Me.cmdSearch.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdSearch.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdSearch.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSearch.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdSearch.Location = New System.Drawing.Point(0, 0)
        Me.cmdSearch.Name = "cmdSearch"
        Me.cmdSearch.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdSearch.Size = New System.Drawing.Size(81, 22)
        Me.cmdSearch.TabIndex = 0
        Me.cmdSearch.Text = "Suc&hen§00638§"
        Me.cmdSearch.UseVisualStyleBackColor = False
        '
        'cmdReplace
        '
        Me.cmdReplace.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdReplace.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdReplace.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdReplace.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdReplace.Location = New System.Drawing.Point(0, 24)
        Me.cmdReplace.Name = "cmdReplace"
        Me.cmdReplace.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdReplace.Size = New System.Drawing.Size(81, 22)
        Me.cmdReplace.TabIndex = 1
        Me.cmdReplace.Text = "E&rsetzen§00639§"
        Me.cmdReplace.UseVisualStyleBackColor = False
        Me.cmdReplace.Visible = False
        '
        'chkSearchMed
        '
        Me.chkSearchMed.AutoSize = True
        Me.chkSearchMed.BackColor = System.Drawing.SystemColors.Highlight
        Me.chkSearchMed.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkSearchMed.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkSearchMed.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.chkSearchMed.Location = New System.Drawing.Point(88, 48)
        Me.chkSearchMed.Name = "chkSearchMed"
        Me.chkSearchMed.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkSearchMed.Size = New System.Drawing.Size(96, 18)
        Me.chkSearchMed.TabIndex = 6
        Me.chkSearchMed.Text = "Media§00643§"
        Me.chkSearchMed.UseVisualStyleBackColor = False
        '
        'chkSearchAdd
        '
        Me.chkSearchAdd.AutoSize = True
        Me.chkSearchAdd.BackColor = System.Drawing.SystemColors.Highlight
        Me.chkSearchAdd.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkSearchAdd.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkSearchAdd.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.chkSearchAdd.Location = New System.Drawing.Point(88, 32)
        Me.chkSearchAdd.Name = "chkSearchAdd"
        Me.chkSearchAdd.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkSearchAdd.Size = New System.Drawing.Size(102, 18)
        Me.chkSearchAdd.TabIndex = 5
        Me.chkSearchAdd.Text = "Zusatz§00644§"
        Me.chkSearchAdd.UseVisualStyleBackColor = False
        '
        'chkSearchPhr
        '
        Me.chkSearchPhr.AutoSize = True
        Me.chkSearchPhr.BackColor = System.Drawing.SystemColors.Highlight
        Me.chkSearchPhr.Checked = True
        Me.chkSearchPhr.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkSearchPhr.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkSearchPhr.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkSearchPhr.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.chkSearchPhr.Location = New System.Drawing.Point(88, 16)
        Me.chkSearchPhr.Name = "chkSearchPhr"
        Me.chkSearchPhr.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkSearchPhr.Size = New System.Drawing.Size(96, 18)
        Me.chkSearchPhr.TabIndex = 4
        Me.chkSearchPhr.Text = "Sätze§00645§"
        Me.chkSearchPhr.UseVisualStyleBackColor = False
        '
        'chkSearchWrd
        '
        Me.chkSearchWrd.AutoSize = True
        Me.chkSearchWrd.BackColor = System.Drawing.SystemColors.Highlight
        Me.chkSearchWrd.Checked = True
        Me.chkSearchWrd.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkSearchWrd.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkSearchWrd.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkSearchWrd.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.chkSearchWrd.Location = New System.Drawing.Point(88, 0)
        Me.chkSearchWrd.Name = "chkSearchWrd"
        Me.chkSearchWrd.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkSearchWrd.Size = New System.Drawing.Size(101, 18)
        Me.chkSearchWrd.TabIndex = 3
        Me.chkSearchWrd.Text = "Wörter§00646§"
        Me.chkSearchWrd.UseVisualStyleBackColor = False
        '
        'cmdReplaceAll
        '
        Me.cmdReplaceAll.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdReplaceAll.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdReplaceAll.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdReplaceAll.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdReplaceAll.Location = New System.Drawing.Point(0, 48)
        Me.cmdReplaceAll.Name = "cmdReplaceAll"
        Me.cmdReplaceAll.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdReplaceAll.Size = New System.Drawing.Size(81, 22)
        Me.cmdReplaceAll.TabIndex = 2
        Me.cmdReplaceAll.Text = "A&lle ersetzen§00647§"
        Me.cmdReplaceAll.UseVisualStyleBackColor = False
        Me.cmdReplaceAll.Visible = False
        '
        'lblSearchPos
        '
        Me.lblSearchPos.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblSearchPos.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSearchPos.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSearchPos.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblSearchPos.Location = New System.Drawing.Point(0, 28)
        Me.lblSearchPos.Name = "lblSearchPos"
        Me.lblSearchPos.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSearchPos.Size = New System.Drawing.Size(81, 17)
        Me.lblSearchPos.TabIndex = 202
        Me.lblSearchPos.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'cboSearchDirec
        '
        Me.cboSearchDirec.BackColor = System.Drawing.SystemColors.Window
        Me.cboSearchDirec.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboSearchDirec.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSearchDirec.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboSearchDirec.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboSearchDirec.FormattingEnabled = True
        Me.cboSearchDirec.Location = New System.Drawing.Point(504, 32)
        Me.cboSearchDirec.Name = "cboSearchDirec"
        Me.cboSearchDirec.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboSearchDirec.Size = New System.Drawing.Size(120, 22)
        Me.cboSearchDirec.TabIndex = 4
        '
        'cboSearchFont
        '
        Me.cboSearchFont.BackColor = System.Drawing.SystemColors.Window
        Me.cboSearchFont.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboSearchFont.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSearchFont.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboSearchFont.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboSearchFont.FormattingEnabled = True
        Me.cboSearchFont.Location = New System.Drawing.Point(504, 8)
        Me.cboSearchFont.Name = "cboSearchFont"
        Me.cboSearchFont.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboSearchFont.Size = New System.Drawing.Size(120, 22)
        Me.cboSearchFont.TabIndex = 2
        '
        'cboReplaceFont
        '
        Me.cboReplaceFont.BackColor = System.Drawing.SystemColors.Window
        Me.cboReplaceFont.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboReplaceFont.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboReplaceFont.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboReplaceFont.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboReplaceFont.FormattingEnabled = True
        Me.cboReplaceFont.Location = New System.Drawing.Point(504, 56)
        Me.cboReplaceFont.Name = "cboReplaceFont"
        Me.cboReplaceFont.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboReplaceFont.Size = New System.Drawing.Size(120, 22)
        Me.cboReplaceFont.TabIndex = 10
        Me.cboReplaceFont.Visible = False
        '
        'txtReplace
        '
        Me.txtReplace.AcceptsReturn = True
        Me.txtReplace.BackColor = System.Drawing.SystemColors.Window
        Me.txtReplace.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtReplace.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtReplace.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtReplace.HideSelection = False
        Me.txtReplace.Location = New System.Drawing.Point(64, 56)
        Me.txtReplace.MaxLength = 0
        Me.txtReplace.Name = "txtReplace"
        Me.txtReplace.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtReplace.Size = New System.Drawing.Size(432, 20)
        Me.txtReplace.TabIndex = 8
        Me.txtReplace.Visible = False
        '
        'lblSearchFor
        '
        Me.lblSearchFor.AutoSize = True
        Me.lblSearchFor.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblSearchFor.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSearchFor.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSearchFor.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblSearchFor.Location = New System.Drawing.Point(8, 10)
        Me.lblSearchFor.Name = "lblSearchFor"
    End Sub

End Class
