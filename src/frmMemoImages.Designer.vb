<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMemoImages
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.cmdOK = New System.Windows.Forms.Button
        Me.cmdCancel = New System.Windows.Forms.Button
        Me.picForA_6 = New System.Windows.Forms.PictureBox
        Me.picForA_5 = New System.Windows.Forms.PictureBox
        Me.picForA_4 = New System.Windows.Forms.PictureBox
        Me.picForA_3 = New System.Windows.Forms.PictureBox
        Me.picForA_2 = New System.Windows.Forms.PictureBox
        Me.picForQ_6 = New System.Windows.Forms.PictureBox
        Me.picForQ_5 = New System.Windows.Forms.PictureBox
        Me.picForQ_4 = New System.Windows.Forms.PictureBox
        Me.picForQ_3 = New System.Windows.Forms.PictureBox
        Me.picForQ_2 = New System.Windows.Forms.PictureBox
        Me.cmdWmf_3 = New System.Windows.Forms.Button
        Me.cmdWmf_2 = New System.Windows.Forms.Button
        Me.cmdWmf_1 = New System.Windows.Forms.Button
        Me.cmdWmf_0 = New System.Windows.Forms.Button
        Me.pnlOrder = New System.Windows.Forms.Panel
        Me.cboBlocks = New System.Windows.Forms.ComboBox
        Me.optOrder_1 = New System.Windows.Forms.RadioButton
        Me.optOrder_0 = New System.Windows.Forms.RadioButton
        Me.lblBlocks = New System.Windows.Forms.Label
        Me.lstWmfs = New System.Windows.Forms.ListBox
        Me.picWmfs = New System.Windows.Forms.PictureBox
        Me.lblChooseWmfs = New System.Windows.Forms.Label
        Me.lblForQuestions = New System.Windows.Forms.Label
        Me.picForQ_1 = New System.Windows.Forms.PictureBox
        Me.lblForAnswers = New System.Windows.Forms.Label
        Me.picForA_1 = New System.Windows.Forms.PictureBox
        Me.pnlForQ = New System.Windows.Forms.Panel
        Me.pnlForA = New System.Windows.Forms.Panel
        Me.pnlWmfs = New System.Windows.Forms.Panel
        CType(Me.picForA_6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picForA_5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picForA_4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picForA_3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picForA_2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picForQ_6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picForQ_5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picForQ_4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picForQ_3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picForQ_2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlOrder.SuspendLayout()
        CType(Me.picWmfs, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picForQ_1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picForA_1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlForQ.SuspendLayout()
        Me.pnlForA.SuspendLayout()
        Me.pnlWmfs.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmdOK
        '
        Me.cmdOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdOK.BackColor = System.Drawing.SystemColors.Control
        Me.cmdOK.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdOK.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdOK.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdOK.Location = New System.Drawing.Point(433, 506)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdOK.Size = New System.Drawing.Size(97, 24)
        Me.cmdOK.TabIndex = 12
        Me.cmdOK.Text = "OK§02363§"
        Me.cmdOK.UseVisualStyleBackColor = False
        '
        'cmdCancel
        '
        Me.cmdCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdCancel.BackColor = System.Drawing.SystemColors.Control
        Me.cmdCancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCancel.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdCancel.Location = New System.Drawing.Point(537, 506)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdCancel.Size = New System.Drawing.Size(97, 24)
        Me.cmdCancel.TabIndex = 13
        Me.cmdCancel.Text = "Abbrechen§02364§"
        Me.cmdCancel.UseVisualStyleBackColor = False
        '
        'picForA_6
        '
        Me.picForA_6.BackColor = System.Drawing.SystemColors.Highlight
        Me.picForA_6.Cursor = System.Windows.Forms.Cursors.Default
        Me.picForA_6.Location = New System.Drawing.Point(408, 8)
        Me.picForA_6.Name = "picForA_6"
        Me.picForA_6.Size = New System.Drawing.Size(65, 65)
        Me.picForA_6.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picForA_6.TabIndex = 248
        Me.picForA_6.TabStop = False
        Me.picForA_6.Visible = False
        '
        'picForA_5
        '
        Me.picForA_5.BackColor = System.Drawing.SystemColors.Highlight
        Me.picForA_5.Cursor = System.Windows.Forms.Cursors.Default
        Me.picForA_5.Location = New System.Drawing.Point(328, 8)
        Me.picForA_5.Name = "picForA_5"
        Me.picForA_5.Size = New System.Drawing.Size(65, 65)
        Me.picForA_5.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picForA_5.TabIndex = 247
        Me.picForA_5.TabStop = False
        Me.picForA_5.Visible = False
        '
        'picForA_4
        '
        Me.picForA_4.BackColor = System.Drawing.SystemColors.Highlight
        Me.picForA_4.Cursor = System.Windows.Forms.Cursors.Default
        Me.picForA_4.Location = New System.Drawing.Point(248, 8)
        Me.picForA_4.Name = "picForA_4"
        Me.picForA_4.Size = New System.Drawing.Size(65, 65)
        Me.picForA_4.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picForA_4.TabIndex = 246
        Me.picForA_4.TabStop = False
        Me.picForA_4.Visible = False
        '
        'picForA_3
        '
        Me.picForA_3.BackColor = System.Drawing.SystemColors.Highlight
        Me.picForA_3.Cursor = System.Windows.Forms.Cursors.Default
        Me.picForA_3.Location = New System.Drawing.Point(168, 8)
        Me.picForA_3.Name = "picForA_3"
        Me.picForA_3.Size = New System.Drawing.Size(65, 65)
        Me.picForA_3.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picForA_3.TabIndex = 245
        Me.picForA_3.TabStop = False
        Me.picForA_3.Visible = False
        '
        'picForA_2
        '
        Me.picForA_2.BackColor = System.Drawing.SystemColors.Highlight
        Me.picForA_2.Cursor = System.Windows.Forms.Cursors.Default
        Me.picForA_2.Location = New System.Drawing.Point(88, 8)
        Me.picForA_2.Name = "picForA_2"
        Me.picForA_2.Size = New System.Drawing.Size(65, 65)
        Me.picForA_2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picForA_2.TabIndex = 244
        Me.picForA_2.TabStop = False
        Me.picForA_2.Visible = False
        '
        'picForQ_6
        '
        Me.picForQ_6.BackColor = System.Drawing.SystemColors.Highlight
        Me.picForQ_6.Cursor = System.Windows.Forms.Cursors.Default
        Me.picForQ_6.Location = New System.Drawing.Point(408, 8)
        Me.picForQ_6.Name = "picForQ_6"
        Me.picForQ_6.Size = New System.Drawing.Size(65, 65)
        Me.picForQ_6.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picForQ_6.TabIndex = 243
        Me.picForQ_6.TabStop = False
        Me.picForQ_6.Visible = False
        '
        'picForQ_5
        '
        Me.picForQ_5.BackColor = System.Drawing.SystemColors.Highlight
        Me.picForQ_5.Cursor = System.Windows.Forms.Cursors.Default
        Me.picForQ_5.Location = New System.Drawing.Point(328, 8)
        Me.picForQ_5.Name = "picForQ_5"
        Me.picForQ_5.Size = New System.Drawing.Size(65, 65)
        Me.picForQ_5.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picForQ_5.TabIndex = 242
        Me.picForQ_5.TabStop = False
        Me.picForQ_5.Visible = False
        '
        'picForQ_4
        '
        Me.picForQ_4.BackColor = System.Drawing.SystemColors.Highlight
        Me.picForQ_4.Cursor = System.Windows.Forms.Cursors.Default
        Me.picForQ_4.Location = New System.Drawing.Point(248, 8)
        Me.picForQ_4.Name = "picForQ_4"
        Me.picForQ_4.Size = New System.Drawing.Size(65, 65)
        Me.picForQ_4.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picForQ_4.TabIndex = 241
        Me.picForQ_4.TabStop = False
        Me.picForQ_4.Visible = False
        '
        'picForQ_3
        '
        Me.picForQ_3.BackColor = System.Drawing.SystemColors.Highlight
        Me.picForQ_3.Cursor = System.Windows.Forms.Cursors.Default
        Me.picForQ_3.Location = New System.Drawing.Point(168, 8)
        Me.picForQ_3.Name = "picForQ_3"
        Me.picForQ_3.Size = New System.Drawing.Size(65, 65)
        Me.picForQ_3.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picForQ_3.TabIndex = 240
        Me.picForQ_3.TabStop = False
        Me.picForQ_3.Visible = False
        '
        'picForQ_2
        '
        Me.picForQ_2.BackColor = System.Drawing.SystemColors.Highlight
        Me.picForQ_2.Cursor = System.Windows.Forms.Cursors.Default
        Me.picForQ_2.Location = New System.Drawing.Point(88, 8)
        Me.picForQ_2.Name = "picForQ_2"
        Me.picForQ_2.Size = New System.Drawing.Size(65, 65)
        Me.picForQ_2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picForQ_2.TabIndex = 239
        Me.picForQ_2.TabStop = False
        Me.picForQ_2.Visible = False
        '
        'cmdWmf_3
        '
        Me.cmdWmf_3.BackColor = System.Drawing.SystemColors.Control
        Me.cmdWmf_3.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdWmf_3.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdWmf_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdWmf_3.Location = New System.Drawing.Point(24, 432)
        Me.cmdWmf_3.Name = "cmdWmf_3"
        Me.cmdWmf_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdWmf_3.Size = New System.Drawing.Size(105, 25)
        Me.cmdWmf_3.TabIndex = 10
        Me.cmdWmf_3.Text = "Bild ent&fernen§02365§"
        Me.cmdWmf_3.UseVisualStyleBackColor = False
        '
        'cmdWmf_2
        '
        Me.cmdWmf_2.BackColor = System.Drawing.SystemColors.Control
        Me.cmdWmf_2.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdWmf_2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdWmf_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdWmf_2.Location = New System.Drawing.Point(24, 328)
        Me.cmdWmf_2.Name = "cmdWmf_2"
        Me.cmdWmf_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdWmf_2.Size = New System.Drawing.Size(105, 25)
        Me.cmdWmf_2.TabIndex = 6
        Me.cmdWmf_2.Text = "Bild &entfernen§02366§"
        Me.cmdWmf_2.UseVisualStyleBackColor = False
        '
        'cmdWmf_1
        '
        Me.cmdWmf_1.BackColor = System.Drawing.SystemColors.Control
        Me.cmdWmf_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdWmf_1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdWmf_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdWmf_1.Location = New System.Drawing.Point(24, 408)
        Me.cmdWmf_1.Name = "cmdWmf_1"
        Me.cmdWmf_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdWmf_1.Size = New System.Drawing.Size(105, 25)
        Me.cmdWmf_1.TabIndex = 9
        Me.cmdWmf_1.Text = "Bild hin&zufügen§02367§"
        Me.cmdWmf_1.UseVisualStyleBackColor = False
        '
        'cmdWmf_0
        '
        Me.cmdWmf_0.BackColor = System.Drawing.SystemColors.Control
        Me.cmdWmf_0.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdWmf_0.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdWmf_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdWmf_0.Location = New System.Drawing.Point(24, 304)
        Me.cmdWmf_0.Name = "cmdWmf_0"
        Me.cmdWmf_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdWmf_0.Size = New System.Drawing.Size(105, 25)
        Me.cmdWmf_0.TabIndex = 5
        Me.cmdWmf_0.Text = "Bild &hinzufügen§02368§"
        Me.cmdWmf_0.UseVisualStyleBackColor = False
        '
        'pnlOrder
        '
        Me.pnlOrder.BackColor = System.Drawing.SystemColors.Control
        Me.pnlOrder.Controls.Add(Me.cboBlocks)
        Me.pnlOrder.Controls.Add(Me.optOrder_1)
        Me.pnlOrder.Controls.Add(Me.optOrder_0)
        Me.pnlOrder.Controls.Add(Me.lblBlocks)
        Me.pnlOrder.Cursor = System.Windows.Forms.Cursors.Default
        Me.pnlOrder.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pnlOrder.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlOrder.Location = New System.Drawing.Point(488, 56)
        Me.pnlOrder.Name = "pnlOrder"
        Me.pnlOrder.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.pnlOrder.Size = New System.Drawing.Size(153, 145)
        Me.pnlOrder.TabIndex = 3
        '
        'cboBlocks
        '
        Me.cboBlocks.BackColor = System.Drawing.SystemColors.Window
        Me.cboBlocks.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboBlocks.DropDownHeight = 240
        Me.cboBlocks.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboBlocks.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboBlocks.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboBlocks.FormattingEnabled = True
        Me.cboBlocks.IntegralHeight = False
        Me.cboBlocks.Location = New System.Drawing.Point(0, 24)
        Me.cboBlocks.Name = "cboBlocks"
        Me.cboBlocks.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboBlocks.Size = New System.Drawing.Size(153, 22)
        Me.cboBlocks.TabIndex = 1
        '
        'optOrder_1
        '
        Me.optOrder_1.AutoSize = True
        Me.optOrder_1.BackColor = System.Drawing.SystemColors.Control
        Me.optOrder_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.optOrder_1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optOrder_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optOrder_1.Location = New System.Drawing.Point(0, 72)
        Me.optOrder_1.Name = "optOrder_1"
        Me.optOrder_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optOrder_1.Size = New System.Drawing.Size(139, 18)
        Me.optOrder_1.TabIndex = 3
        Me.optOrder_1.Text = "In &Querstreifen§02369§"
        Me.optOrder_1.UseVisualStyleBackColor = False
        '
        'optOrder_0
        '
        Me.optOrder_0.AutoSize = True
        Me.optOrder_0.BackColor = System.Drawing.SystemColors.Control
        Me.optOrder_0.Checked = True
        Me.optOrder_0.Cursor = System.Windows.Forms.Cursors.Default
        Me.optOrder_0.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optOrder_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optOrder_0.Location = New System.Drawing.Point(0, 56)
        Me.optOrder_0.Name = "optOrder_0"
        Me.optOrder_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optOrder_0.Size = New System.Drawing.Size(137, 18)
        Me.optOrder_0.TabIndex = 2
        Me.optOrder_0.TabStop = True
        Me.optOrder_0.Text = "Zufällig &verteilt§02370§"
        Me.optOrder_0.UseVisualStyleBackColor = False
        '
        'lblBlocks
        '
        Me.lblBlocks.AutoSize = True
        Me.lblBlocks.BackColor = System.Drawing.SystemColors.Control
        Me.lblBlocks.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblBlocks.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBlocks.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblBlocks.Location = New System.Drawing.Point(0, 0)
        Me.lblBlocks.Name = "lblBlocks"
        Me.lblBlocks.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblBlocks.Size = New System.Drawing.Size(160, 14)
        Me.lblBlocks.TabIndex = 0
        Me.lblBlocks.Text = "An&ordnung der Karten:§02371§"
        '
        'lstWmfs
        '
        Me.lstWmfs.BackColor = System.Drawing.SystemColors.Window
        Me.lstWmfs.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstWmfs.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstWmfs.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstWmfs.FormattingEnabled = True
        Me.lstWmfs.ItemHeight = 14
        Me.lstWmfs.Location = New System.Drawing.Point(24, 56)
        Me.lstWmfs.Name = "lstWmfs"
        Me.lstWmfs.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstWmfs.Size = New System.Drawing.Size(233, 200)
        Me.lstWmfs.Sorted = True
        Me.lstWmfs.TabIndex = 1
        '
        'picWmfs
        '
        Me.picWmfs.BackColor = System.Drawing.SystemColors.Highlight
        Me.picWmfs.Cursor = System.Windows.Forms.Cursors.Default
        Me.picWmfs.Location = New System.Drawing.Point(2, 2)
        Me.picWmfs.Name = "picWmfs"
        Me.picWmfs.Size = New System.Drawing.Size(197, 198)
        Me.picWmfs.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picWmfs.TabIndex = 233
        Me.picWmfs.TabStop = False
        '
        'lblChooseWmfs
        '
        Me.lblChooseWmfs.BackColor = System.Drawing.SystemColors.Control
        Me.lblChooseWmfs.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblChooseWmfs.Font = New System.Drawing.Font("Arial", 13.5!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblChooseWmfs.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblChooseWmfs.Location = New System.Drawing.Point(24, 16)
        Me.lblChooseWmfs.Name = "lblChooseWmfs"
        Me.lblChooseWmfs.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblChooseWmfs.Size = New System.Drawing.Size(616, 25)
        Me.lblChooseWmfs.TabIndex = 0
        Me.lblChooseWmfs.Text = "Bitte wählen Sie Bilder für die Memo-Karten aus!§02372§"
        Me.lblChooseWmfs.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblForQuestions
        '
        Me.lblForQuestions.AutoSize = True
        Me.lblForQuestions.BackColor = System.Drawing.SystemColors.Control
        Me.lblForQuestions.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblForQuestions.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblForQuestions.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblForQuestions.Location = New System.Drawing.Point(24, 278)
        Me.lblForQuestions.Name = "lblForQuestions"
        Me.lblForQuestions.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblForQuestions.Size = New System.Drawing.Size(239, 16)
        Me.lblForQuestions.TabIndex = 4
        Me.lblForQuestions.Text = "Rückseite der Fragekärtchen§02373§"
        '
        'picForQ_1
        '
        Me.picForQ_1.BackColor = System.Drawing.SystemColors.Highlight
        Me.picForQ_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.picForQ_1.Location = New System.Drawing.Point(8, 8)
        Me.picForQ_1.Name = "picForQ_1"
        Me.picForQ_1.Size = New System.Drawing.Size(65, 65)
        Me.picForQ_1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picForQ_1.TabIndex = 234
        Me.picForQ_1.TabStop = False
        Me.picForQ_1.Visible = False
        '
        'lblForAnswers
        '
        Me.lblForAnswers.AutoSize = True
        Me.lblForAnswers.BackColor = System.Drawing.SystemColors.Control
        Me.lblForAnswers.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblForAnswers.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblForAnswers.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblForAnswers.Location = New System.Drawing.Point(24, 382)
        Me.lblForAnswers.Name = "lblForAnswers"
        Me.lblForAnswers.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblForAnswers.Size = New System.Drawing.Size(251, 16)
        Me.lblForAnswers.TabIndex = 8
        Me.lblForAnswers.Text = "Rückseite der Antwortkärtchen§02374§"
        '
        'picForA_1
        '
        Me.picForA_1.BackColor = System.Drawing.SystemColors.Highlight
        Me.picForA_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.picForA_1.Location = New System.Drawing.Point(8, 8)
        Me.picForA_1.Name = "picForA_1"
        Me.picForA_1.Size = New System.Drawing.Size(65, 65)
        Me.picForA_1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picForA_1.TabIndex = 235
        Me.picForA_1.TabStop = False
        Me.picForA_1.Visible = False
        '
        'pnlForQ
        '
        Me.pnlForQ.BackColor = System.Drawing.SystemColors.Highlight
        Me.pnlForQ.Controls.Add(Me.picForQ_6)
        Me.pnlForQ.Controls.Add(Me.picForQ_5)
        Me.pnlForQ.Controls.Add(Me.picForQ_4)
        Me.pnlForQ.Controls.Add(Me.picForQ_3)
        Me.pnlForQ.Controls.Add(Me.picForQ_2)
        Me.pnlForQ.Controls.Add(Me.picForQ_1)
        Me.pnlForQ.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.pnlForQ.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.pnlForQ.Location = New System.Drawing.Point(144, 296)
        Me.pnlForQ.Name = "pnlForQ"
        Me.pnlForQ.Size = New System.Drawing.Size(489, 81)
        Me.pnlForQ.TabIndex = 7
        '
        'pnlForA
        '
        Me.pnlForA.BackColor = System.Drawing.SystemColors.Highlight
        Me.pnlForA.Controls.Add(Me.picForA_6)
        Me.pnlForA.Controls.Add(Me.picForA_5)
        Me.pnlForA.Controls.Add(Me.picForA_4)
        Me.pnlForA.Controls.Add(Me.picForA_3)
        Me.pnlForA.Controls.Add(Me.picForA_2)
        Me.pnlForA.Controls.Add(Me.picForA_1)
        Me.pnlForA.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.pnlForA.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.pnlForA.Location = New System.Drawing.Point(144, 400)
        Me.pnlForA.Name = "pnlForA"
        Me.pnlForA.Size = New System.Drawing.Size(489, 81)
        Me.pnlForA.TabIndex = 11
        '
        'pnlWmfs
        '
        Me.pnlWmfs.BackColor = System.Drawing.SystemColors.Highlight
        Me.pnlWmfs.Controls.Add(Me.picWmfs)
        Me.pnlWmfs.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.pnlWmfs.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.pnlWmfs.Location = New System.Drawing.Point(272, 56)
        Me.pnlWmfs.Name = "pnlWmfs"
        Me.pnlWmfs.Size = New System.Drawing.Size(201, 201)
        Me.pnlWmfs.TabIndex = 234
        '
        'frmMemoImages
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(658, 540)
        Me.Controls.Add(Me.pnlWmfs)
        Me.Controls.Add(Me.pnlForA)
        Me.Controls.Add(Me.pnlForQ)
        Me.Controls.Add(Me.cmdWmf_3)
        Me.Controls.Add(Me.cmdWmf_2)
        Me.Controls.Add(Me.cmdWmf_1)
        Me.Controls.Add(Me.cmdWmf_0)
        Me.Controls.Add(Me.pnlOrder)
        Me.Controls.Add(Me.lstWmfs)
        Me.Controls.Add(Me.lblChooseWmfs)
        Me.Controls.Add(Me.lblForQuestions)
        Me.Controls.Add(Me.lblForAnswers)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.cmdCancel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.HelpButton = True
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmMemoImages"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        CType(Me.picForA_6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picForA_5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picForA_4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picForA_3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picForA_2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picForQ_6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picForQ_5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picForQ_4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picForQ_3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picForQ_2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlOrder.ResumeLayout(False)
        Me.pnlOrder.PerformLayout()
        CType(Me.picWmfs, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picForQ_1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picForA_1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlForQ.ResumeLayout(False)
        Me.pnlForA.ResumeLayout(False)
        Me.pnlWmfs.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Public WithEvents cmdOK As System.Windows.Forms.Button
    Public WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents picForA_6 As System.Windows.Forms.PictureBox
    Friend WithEvents picForA_5 As System.Windows.Forms.PictureBox
    Friend WithEvents picForA_4 As System.Windows.Forms.PictureBox
    Friend WithEvents picForA_3 As System.Windows.Forms.PictureBox
    Friend WithEvents picForA_2 As System.Windows.Forms.PictureBox
    Friend WithEvents picForQ_6 As System.Windows.Forms.PictureBox
    Friend WithEvents picForQ_5 As System.Windows.Forms.PictureBox
    Friend WithEvents picForQ_4 As System.Windows.Forms.PictureBox
    Friend WithEvents picForQ_3 As System.Windows.Forms.PictureBox
    Friend WithEvents picForQ_2 As System.Windows.Forms.PictureBox
    Public WithEvents cmdWmf_3 As System.Windows.Forms.Button
    Public WithEvents cmdWmf_2 As System.Windows.Forms.Button
    Public WithEvents cmdWmf_1 As System.Windows.Forms.Button
    Public WithEvents cmdWmf_0 As System.Windows.Forms.Button
    Public WithEvents pnlOrder As System.Windows.Forms.Panel
    Public WithEvents cboBlocks As System.Windows.Forms.ComboBox
    Public WithEvents optOrder_1 As System.Windows.Forms.RadioButton
    Public WithEvents optOrder_0 As System.Windows.Forms.RadioButton
    Public WithEvents lblBlocks As System.Windows.Forms.Label
    Public WithEvents lstWmfs As System.Windows.Forms.ListBox
    Public WithEvents picWmfs As System.Windows.Forms.PictureBox
    Public WithEvents lblChooseWmfs As System.Windows.Forms.Label
    Public WithEvents lblForQuestions As System.Windows.Forms.Label
    Public WithEvents picForQ_1 As System.Windows.Forms.PictureBox
    Public WithEvents lblForAnswers As System.Windows.Forms.Label
    Public WithEvents picForA_1 As System.Windows.Forms.PictureBox
    Friend WithEvents pnlForQ As System.Windows.Forms.Panel
    Friend WithEvents pnlForA As System.Windows.Forms.Panel
    Friend WithEvents pnlWmfs As System.Windows.Forms.Panel
End Class
