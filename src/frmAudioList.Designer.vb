<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmAudioList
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
        Me.cboLang = New System.Windows.Forms.ComboBox()
        Me.lblLang = New System.Windows.Forms.Label()
        Me.lstVFile = New System.Windows.Forms.CheckedListBox()
        Me.pnlLinType = New System.Windows.Forms.Panel()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.lblLinType = New System.Windows.Forms.Label()
        Me.chkPhrGap = New System.Windows.Forms.CheckBox()
        Me.chkWrdGap = New System.Windows.Forms.CheckBox()
        Me.chkPhrLinNormal = New System.Windows.Forms.CheckBox()
        Me.chkPhrLinComment = New System.Windows.Forms.CheckBox()
        Me.chkPhrLinForm = New System.Windows.Forms.CheckBox()
        Me.chkPhrAddInfo = New System.Windows.Forms.CheckBox()
        Me.chkWrdLinNormal = New System.Windows.Forms.CheckBox()
        Me.chkWrdLinComment = New System.Windows.Forms.CheckBox()
        Me.chkWrdLinForm = New System.Windows.Forms.CheckBox()
        Me.chkWrdAddInfo = New System.Windows.Forms.CheckBox()
        Me.chkSeparateWrdAndPhr = New System.Windows.Forms.CheckBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtWrdsPerList = New System.Windows.Forms.TextBox()
        Me.txtPhrsPerList = New System.Windows.Forms.TextBox()
        Me.cmdStart = New System.Windows.Forms.Button()
        Me.lblVFiles = New System.Windows.Forms.Label()
        Me.pnlSettings = New System.Windows.Forms.Panel()
        Me.chkSeparateMaleAndFemale = New System.Windows.Forms.CheckBox()
        Me.lblSettings = New System.Windows.Forms.Label()
        Me.lblStatus = New System.Windows.Forms.Label()
        Me.cmdCheckAll = New System.Windows.Forms.Button()
        Me.cmdCheckNone = New System.Windows.Forms.Button()
        Me.pnlVFile = New System.Windows.Forms.Panel()
        Me.cmdPrefs = New System.Windows.Forms.Button()
        Me.chkUseAudioLists = New System.Windows.Forms.CheckBox()
        Me.chkUseAudioPCM = New System.Windows.Forms.CheckBox()
        Me.lblWarning = New System.Windows.Forms.Label()
        Me.pnlAvoidTwins = New System.Windows.Forms.Panel()
        Me.chkUseMedCollPrivate = New System.Windows.Forms.CheckBox()
        Me.chkUseDatabase = New System.Windows.Forms.CheckBox()
        Me.chkUseMedCollCommon = New System.Windows.Forms.CheckBox()
        Me.chkUseMedCollInstalled = New System.Windows.Forms.CheckBox()
        Me.lblExclude = New System.Windows.Forms.Label()
        Me.lblAvoidTwins = New System.Windows.Forms.Label()
        Me.fbdDest = New System.Windows.Forms.FolderBrowserDialog()
        Me.pnlLinType.SuspendLayout()
        Me.pnlSettings.SuspendLayout()
        Me.pnlVFile.SuspendLayout()
        Me.pnlAvoidTwins.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmdCancel
        '
        Me.cmdCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdCancel.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdCancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCancel.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCancel.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdCancel.Location = New System.Drawing.Point(536, 504)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdCancel.Size = New System.Drawing.Size(112, 25)
        Me.cmdCancel.TabIndex = 6
        Me.cmdCancel.Text = "S&chließen§06194§"
        Me.cmdCancel.UseVisualStyleBackColor = False
        '
        'cboLang
        '
        Me.cboLang.DropDownHeight = 400
        Me.cboLang.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboLang.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.cboLang.FormattingEnabled = True
        Me.cboLang.IntegralHeight = False
        Me.cboLang.Location = New System.Drawing.Point(80, 37)
        Me.cboLang.Name = "cboLang"
        Me.cboLang.Size = New System.Drawing.Size(200, 22)
        Me.cboLang.TabIndex = 2
        '
        'lblLang
        '
        Me.lblLang.AutoSize = True
        Me.lblLang.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblLang.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblLang.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.lblLang.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblLang.Location = New System.Drawing.Point(8, 40)
        Me.lblLang.Name = "lblLang"
        Me.lblLang.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblLang.Size = New System.Drawing.Size(93, 14)
        Me.lblLang.TabIndex = 1
        Me.lblLang.Text = "Sprache:§06195§"
        '
        'lstVFile
        '
        Me.lstVFile.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lstVFile.CheckOnClick = True
        Me.lstVFile.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.lstVFile.FormattingEnabled = True
        Me.lstVFile.IntegralHeight = False
        Me.lstVFile.Location = New System.Drawing.Point(8, 68)
        Me.lstVFile.Name = "lstVFile"
        Me.lstVFile.Size = New System.Drawing.Size(272, 422)
        Me.lstVFile.TabIndex = 3
        '
        'pnlLinType
        '
        Me.pnlLinType.Controls.Add(Me.Label4)
        Me.pnlLinType.Controls.Add(Me.Label3)
        Me.pnlLinType.Controls.Add(Me.lblLinType)
        Me.pnlLinType.Controls.Add(Me.chkPhrGap)
        Me.pnlLinType.Controls.Add(Me.chkWrdGap)
        Me.pnlLinType.Controls.Add(Me.chkPhrLinNormal)
        Me.pnlLinType.Controls.Add(Me.chkPhrLinComment)
        Me.pnlLinType.Controls.Add(Me.chkPhrLinForm)
        Me.pnlLinType.Controls.Add(Me.chkPhrAddInfo)
        Me.pnlLinType.Controls.Add(Me.chkWrdLinNormal)
        Me.pnlLinType.Controls.Add(Me.chkWrdLinComment)
        Me.pnlLinType.Controls.Add(Me.chkWrdLinForm)
        Me.pnlLinType.Controls.Add(Me.chkWrdAddInfo)
        Me.pnlLinType.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.pnlLinType.Location = New System.Drawing.Point(320, 8)
        Me.pnlLinType.Name = "pnlLinType"
        Me.pnlLinType.Size = New System.Drawing.Size(344, 139)
        Me.pnlLinType.TabIndex = 1
        Me.pnlLinType.Visible = False
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.SystemColors.Highlight
        Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label4.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.Label4.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.Label4.Location = New System.Drawing.Point(152, 32)
        Me.Label4.Name = "Label4"
        Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label4.Size = New System.Drawing.Size(100, 14)
        Me.Label4.TabIndex = 7
        Me.Label4.Text = "Im Satzteil:§06196§"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.SystemColors.Highlight
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.Label3.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.Label3.Location = New System.Drawing.Point(8, 32)
        Me.Label3.Name = "Label3"
        Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label3.Size = New System.Drawing.Size(125, 14)
        Me.Label3.TabIndex = 1
        Me.Label3.Text = "Im Stichwortteil:§06197§"
        '
        'lblLinType
        '
        Me.lblLinType.AutoSize = True
        Me.lblLinType.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblLinType.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblLinType.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblLinType.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblLinType.Location = New System.Drawing.Point(8, 8)
        Me.lblLinType.Name = "lblLinType"
        Me.lblLinType.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblLinType.Size = New System.Drawing.Size(272, 14)
        Me.lblLinType.TabIndex = 0
        Me.lblLinType.Text = "Welche Textteile sollen vertont werden?§06198§"
        '
        'chkPhrGap
        '
        Me.chkPhrGap.AutoSize = True
        Me.chkPhrGap.BackColor = System.Drawing.SystemColors.Highlight
        Me.chkPhrGap.Checked = True
        Me.chkPhrGap.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkPhrGap.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkPhrGap.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkPhrGap.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.chkPhrGap.Location = New System.Drawing.Point(152, 68)
        Me.chkPhrGap.Name = "chkPhrGap"
        Me.chkPhrGap.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkPhrGap.Size = New System.Drawing.Size(103, 18)
        Me.chkPhrGap.TabIndex = 9
        Me.chkPhrGap.Text = "Lücken§06199§"
        Me.chkPhrGap.UseVisualStyleBackColor = False
        '
        'chkWrdGap
        '
        Me.chkWrdGap.AutoSize = True
        Me.chkWrdGap.BackColor = System.Drawing.SystemColors.Highlight
        Me.chkWrdGap.Checked = True
        Me.chkWrdGap.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkWrdGap.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkWrdGap.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkWrdGap.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.chkWrdGap.Location = New System.Drawing.Point(8, 68)
        Me.chkWrdGap.Name = "chkWrdGap"
        Me.chkWrdGap.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkWrdGap.Size = New System.Drawing.Size(103, 18)
        Me.chkWrdGap.TabIndex = 3
        Me.chkWrdGap.Text = "Lücken§06200§"
        Me.chkWrdGap.UseVisualStyleBackColor = False
        '
        'chkPhrLinNormal
        '
        Me.chkPhrLinNormal.AutoSize = True
        Me.chkPhrLinNormal.BackColor = System.Drawing.SystemColors.Highlight
        Me.chkPhrLinNormal.Checked = True
        Me.chkPhrLinNormal.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkPhrLinNormal.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkPhrLinNormal.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
        Me.chkPhrLinNormal.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.chkPhrLinNormal.Location = New System.Drawing.Point(152, 52)
        Me.chkPhrLinNormal.Name = "chkPhrLinNormal"
        Me.chkPhrLinNormal.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkPhrLinNormal.Size = New System.Drawing.Size(98, 18)
        Me.chkPhrLinNormal.TabIndex = 8
        Me.chkPhrLinNormal.Text = "Sätze§06201§"
        Me.chkPhrLinNormal.UseVisualStyleBackColor = False
        '
        'chkPhrLinComment
        '
        Me.chkPhrLinComment.AutoSize = True
        Me.chkPhrLinComment.BackColor = System.Drawing.SystemColors.Highlight
        Me.chkPhrLinComment.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkPhrLinComment.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkPhrLinComment.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.chkPhrLinComment.Location = New System.Drawing.Point(152, 100)
        Me.chkPhrLinComment.Name = "chkPhrLinComment"
        Me.chkPhrLinComment.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkPhrLinComment.Size = New System.Drawing.Size(135, 18)
        Me.chkPhrLinComment.TabIndex = 11
        Me.chkPhrLinComment.Text = "Anmerkungen§06202§"
        Me.chkPhrLinComment.UseVisualStyleBackColor = False
        '
        'chkPhrLinForm
        '
        Me.chkPhrLinForm.AutoSize = True
        Me.chkPhrLinForm.BackColor = System.Drawing.SystemColors.Highlight
        Me.chkPhrLinForm.Checked = True
        Me.chkPhrLinForm.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkPhrLinForm.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkPhrLinForm.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkPhrLinForm.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.chkPhrLinForm.Location = New System.Drawing.Point(152, 84)
        Me.chkPhrLinForm.Name = "chkPhrLinForm"
        Me.chkPhrLinForm.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkPhrLinForm.Size = New System.Drawing.Size(111, 18)
        Me.chkPhrLinForm.TabIndex = 10
        Me.chkPhrLinForm.Text = "Übungen§06203§"
        Me.chkPhrLinForm.UseVisualStyleBackColor = False
        '
        'chkPhrAddInfo
        '
        Me.chkPhrAddInfo.AutoSize = True
        Me.chkPhrAddInfo.BackColor = System.Drawing.SystemColors.Highlight
        Me.chkPhrAddInfo.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkPhrAddInfo.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkPhrAddInfo.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.chkPhrAddInfo.Location = New System.Drawing.Point(152, 116)
        Me.chkPhrAddInfo.Name = "chkPhrAddInfo"
        Me.chkPhrAddInfo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkPhrAddInfo.Size = New System.Drawing.Size(116, 18)
        Me.chkPhrAddInfo.TabIndex = 12
        Me.chkPhrAddInfo.Text = "Lernhilfen§06204§"
        Me.chkPhrAddInfo.UseVisualStyleBackColor = False
        '
        'chkWrdLinNormal
        '
        Me.chkWrdLinNormal.AutoSize = True
        Me.chkWrdLinNormal.BackColor = System.Drawing.SystemColors.Highlight
        Me.chkWrdLinNormal.Checked = True
        Me.chkWrdLinNormal.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkWrdLinNormal.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkWrdLinNormal.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
        Me.chkWrdLinNormal.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.chkWrdLinNormal.Location = New System.Drawing.Point(8, 52)
        Me.chkWrdLinNormal.Name = "chkWrdLinNormal"
        Me.chkWrdLinNormal.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkWrdLinNormal.Size = New System.Drawing.Size(133, 18)
        Me.chkWrdLinNormal.TabIndex = 2
        Me.chkWrdLinNormal.Text = "Stichwörter§06205§"
        Me.chkWrdLinNormal.UseVisualStyleBackColor = False
        '
        'chkWrdLinComment
        '
        Me.chkWrdLinComment.AutoSize = True
        Me.chkWrdLinComment.BackColor = System.Drawing.SystemColors.Highlight
        Me.chkWrdLinComment.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkWrdLinComment.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkWrdLinComment.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.chkWrdLinComment.Location = New System.Drawing.Point(8, 100)
        Me.chkWrdLinComment.Name = "chkWrdLinComment"
        Me.chkWrdLinComment.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkWrdLinComment.Size = New System.Drawing.Size(135, 18)
        Me.chkWrdLinComment.TabIndex = 5
        Me.chkWrdLinComment.Text = "Anmerkungen§06206§"
        Me.chkWrdLinComment.UseVisualStyleBackColor = False
        '
        'chkWrdLinForm
        '
        Me.chkWrdLinForm.AutoSize = True
        Me.chkWrdLinForm.BackColor = System.Drawing.SystemColors.Highlight
        Me.chkWrdLinForm.Checked = True
        Me.chkWrdLinForm.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkWrdLinForm.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkWrdLinForm.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkWrdLinForm.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.chkWrdLinForm.Location = New System.Drawing.Point(8, 84)
        Me.chkWrdLinForm.Name = "chkWrdLinForm"
        Me.chkWrdLinForm.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkWrdLinForm.Size = New System.Drawing.Size(104, 18)
        Me.chkWrdLinForm.TabIndex = 4
        Me.chkWrdLinForm.Text = "Formen§06207§"
        Me.chkWrdLinForm.UseVisualStyleBackColor = False
        '
        'chkWrdAddInfo
        '
        Me.chkWrdAddInfo.AutoSize = True
        Me.chkWrdAddInfo.BackColor = System.Drawing.SystemColors.Highlight
        Me.chkWrdAddInfo.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkWrdAddInfo.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkWrdAddInfo.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.chkWrdAddInfo.Location = New System.Drawing.Point(8, 116)
        Me.chkWrdAddInfo.Name = "chkWrdAddInfo"
        Me.chkWrdAddInfo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkWrdAddInfo.Size = New System.Drawing.Size(116, 18)
        Me.chkWrdAddInfo.TabIndex = 6
        Me.chkWrdAddInfo.Text = "Lernhilfen§06208§"
        Me.chkWrdAddInfo.UseVisualStyleBackColor = False
        '
        'chkSeparateWrdAndPhr
        '
        Me.chkSeparateWrdAndPhr.AutoSize = True
        Me.chkSeparateWrdAndPhr.BackColor = System.Drawing.SystemColors.Highlight
        Me.chkSeparateWrdAndPhr.Checked = True
        Me.chkSeparateWrdAndPhr.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkSeparateWrdAndPhr.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkSeparateWrdAndPhr.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkSeparateWrdAndPhr.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.chkSeparateWrdAndPhr.Location = New System.Drawing.Point(8, 28)
        Me.chkSeparateWrdAndPhr.Name = "chkSeparateWrdAndPhr"
        Me.chkSeparateWrdAndPhr.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkSeparateWrdAndPhr.Size = New System.Drawing.Size(275, 18)
        Me.chkSeparateWrdAndPhr.TabIndex = 1
        Me.chkSeparateWrdAndPhr.Text = "Stichwörter und Sätze in getrennten Listen§06209§"
        Me.chkSeparateWrdAndPhr.UseVisualStyleBackColor = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.SystemColors.Highlight
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.Label1.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.Label1.Location = New System.Drawing.Point(8, 70)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(264, 14)
        Me.Label1.TabIndex = 3
        Me.Label1.Text = "Maximale Anzahl von Stichwörtern pro Liste:§06210§"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.SystemColors.Highlight
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.Label2.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.Label2.Location = New System.Drawing.Point(8, 92)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(234, 14)
        Me.Label2.TabIndex = 5
        Me.Label2.Text = "Maximale Anzahl von Sätzen pro Liste:§06211§"
        '
        'txtWrdsPerList
        '
        Me.txtWrdsPerList.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.txtWrdsPerList.Location = New System.Drawing.Point(264, 67)
        Me.txtWrdsPerList.Name = "txtWrdsPerList"
        Me.txtWrdsPerList.Size = New System.Drawing.Size(64, 20)
        Me.txtWrdsPerList.TabIndex = 4
        Me.txtWrdsPerList.Text = "1000"
        Me.txtWrdsPerList.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtPhrsPerList
        '
        Me.txtPhrsPerList.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.txtPhrsPerList.Location = New System.Drawing.Point(264, 89)
        Me.txtPhrsPerList.Name = "txtPhrsPerList"
        Me.txtPhrsPerList.Size = New System.Drawing.Size(64, 20)
        Me.txtPhrsPerList.TabIndex = 6
        Me.txtPhrsPerList.Text = "250"
        Me.txtPhrsPerList.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'cmdStart
        '
        Me.cmdStart.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdStart.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdStart.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdStart.Enabled = False
        Me.cmdStart.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
        Me.cmdStart.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdStart.Location = New System.Drawing.Point(328, 504)
        Me.cmdStart.Name = "cmdStart"
        Me.cmdStart.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdStart.Size = New System.Drawing.Size(200, 25)
        Me.cmdStart.TabIndex = 5
        Me.cmdStart.Text = "&Sprecherlisten erstellen§06212§"
        Me.cmdStart.UseVisualStyleBackColor = False
        '
        'lblVFiles
        '
        Me.lblVFiles.AutoSize = True
        Me.lblVFiles.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblVFiles.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblVFiles.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblVFiles.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblVFiles.Location = New System.Drawing.Point(8, 8)
        Me.lblVFiles.Name = "lblVFiles"
        Me.lblVFiles.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblVFiles.Size = New System.Drawing.Size(256, 14)
        Me.lblVFiles.TabIndex = 0
        Me.lblVFiles.Text = "Welche Sprache soll vertont werden?§06213§"
        '
        'pnlSettings
        '
        Me.pnlSettings.Controls.Add(Me.txtPhrsPerList)
        Me.pnlSettings.Controls.Add(Me.txtWrdsPerList)
        Me.pnlSettings.Controls.Add(Me.chkSeparateMaleAndFemale)
        Me.pnlSettings.Controls.Add(Me.lblSettings)
        Me.pnlSettings.Controls.Add(Me.chkSeparateWrdAndPhr)
        Me.pnlSettings.Controls.Add(Me.Label1)
        Me.pnlSettings.Controls.Add(Me.Label2)
        Me.pnlSettings.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.pnlSettings.Location = New System.Drawing.Point(320, 153)
        Me.pnlSettings.Name = "pnlSettings"
        Me.pnlSettings.Size = New System.Drawing.Size(344, 115)
        Me.pnlSettings.TabIndex = 2
        Me.pnlSettings.Visible = False
        '
        'chkSeparateMaleAndFemale
        '
        Me.chkSeparateMaleAndFemale.AutoSize = True
        Me.chkSeparateMaleAndFemale.BackColor = System.Drawing.SystemColors.Highlight
        Me.chkSeparateMaleAndFemale.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkSeparateMaleAndFemale.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkSeparateMaleAndFemale.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.chkSeparateMaleAndFemale.Location = New System.Drawing.Point(8, 48)
        Me.chkSeparateMaleAndFemale.Name = "chkSeparateMaleAndFemale"
        Me.chkSeparateMaleAndFemale.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkSeparateMaleAndFemale.Size = New System.Drawing.Size(282, 18)
        Me.chkSeparateMaleAndFemale.TabIndex = 2
        Me.chkSeparateMaleAndFemale.Text = "Für männliche / weibliche Sprecher aufteilen§06214§"
        Me.chkSeparateMaleAndFemale.UseVisualStyleBackColor = False
        '
        'lblSettings
        '
        Me.lblSettings.AutoSize = True
        Me.lblSettings.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblSettings.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSettings.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblSettings.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblSettings.Location = New System.Drawing.Point(8, 8)
        Me.lblSettings.Name = "lblSettings"
        Me.lblSettings.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSettings.Size = New System.Drawing.Size(170, 14)
        Me.lblSettings.TabIndex = 0
        Me.lblSettings.Text = "Weitere Einstellungen§06215§"
        '
        'lblStatus
        '
        Me.lblStatus.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblStatus.AutoSize = True
        Me.lblStatus.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblStatus.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblStatus.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.lblStatus.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblStatus.Location = New System.Drawing.Point(328, 484)
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblStatus.Size = New System.Drawing.Size(232, 14)
        Me.lblStatus.TabIndex = 4
        Me.lblStatus.Text = "V+dateien einlesen::{{Statusanzeige}}§06216§"
        '
        'cmdCheckAll
        '
        Me.cmdCheckAll.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdCheckAll.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdCheckAll.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCheckAll.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCheckAll.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdCheckAll.Location = New System.Drawing.Point(8, 496)
        Me.cmdCheckAll.Name = "cmdCheckAll"
        Me.cmdCheckAll.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdCheckAll.Size = New System.Drawing.Size(80, 25)
        Me.cmdCheckAll.TabIndex = 4
        Me.cmdCheckAll.Text = "&Alle§06217§"
        Me.cmdCheckAll.UseVisualStyleBackColor = False
        '
        'cmdCheckNone
        '
        Me.cmdCheckNone.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdCheckNone.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdCheckNone.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCheckNone.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCheckNone.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdCheckNone.Location = New System.Drawing.Point(88, 496)
        Me.cmdCheckNone.Name = "cmdCheckNone"
        Me.cmdCheckNone.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdCheckNone.Size = New System.Drawing.Size(80, 25)
        Me.cmdCheckNone.TabIndex = 5
        Me.cmdCheckNone.Text = "&Keine§06218§"
        Me.cmdCheckNone.UseVisualStyleBackColor = False
        '
        'pnlVFile
        '
        Me.pnlVFile.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.pnlVFile.Controls.Add(Me.cboLang)
        Me.pnlVFile.Controls.Add(Me.cmdPrefs)
        Me.pnlVFile.Controls.Add(Me.lblVFiles)
        Me.pnlVFile.Controls.Add(Me.cmdCheckNone)
        Me.pnlVFile.Controls.Add(Me.lblLang)
        Me.pnlVFile.Controls.Add(Me.cmdCheckAll)
        Me.pnlVFile.Controls.Add(Me.lstVFile)
        Me.pnlVFile.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.pnlVFile.Location = New System.Drawing.Point(16, 8)
        Me.pnlVFile.Name = "pnlVFile"
        Me.pnlVFile.Size = New System.Drawing.Size(288, 528)
        Me.pnlVFile.TabIndex = 0
        Me.pnlVFile.Visible = False
        '
        'cmdPrefs
        '
        Me.cmdPrefs.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdPrefs.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdPrefs.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdPrefs.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdPrefs.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdPrefs.Location = New System.Drawing.Point(168, 496)
        Me.cmdPrefs.Name = "cmdPrefs"
        Me.cmdPrefs.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdPrefs.Size = New System.Drawing.Size(111, 25)
        Me.cmdPrefs.TabIndex = 6
        Me.cmdPrefs.Text = "Zurücksetzen§06223§"
        Me.cmdPrefs.UseVisualStyleBackColor = False
        '
        'chkUseAudioLists
        '
        Me.chkUseAudioLists.AutoSize = True
        Me.chkUseAudioLists.BackColor = System.Drawing.SystemColors.Highlight
        Me.chkUseAudioLists.Checked = True
        Me.chkUseAudioLists.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkUseAudioLists.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkUseAudioLists.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkUseAudioLists.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.chkUseAudioLists.Location = New System.Drawing.Point(8, 112)
        Me.chkUseAudioLists.Name = "chkUseAudioLists"
        Me.chkUseAudioLists.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkUseAudioLists.Size = New System.Drawing.Size(355, 18)
        Me.chkUseAudioLists.TabIndex = 6
        Me.chkUseAudioLists.Text = "In einer (noch unvertonten / ungeschnittenen) Sprecherliste§07938§"
        Me.chkUseAudioLists.UseVisualStyleBackColor = False
        Me.chkUseAudioLists.Visible = False
        '
        'chkUseAudioPCM
        '
        Me.chkUseAudioPCM.AutoSize = True
        Me.chkUseAudioPCM.BackColor = System.Drawing.SystemColors.Highlight
        Me.chkUseAudioPCM.Checked = True
        Me.chkUseAudioPCM.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkUseAudioPCM.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkUseAudioPCM.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkUseAudioPCM.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.chkUseAudioPCM.Location = New System.Drawing.Point(8, 128)
        Me.chkUseAudioPCM.Name = "chkUseAudioPCM"
        Me.chkUseAudioPCM.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkUseAudioPCM.Size = New System.Drawing.Size(269, 18)
        Me.chkUseAudioPCM.TabIndex = 7
        Me.chkUseAudioPCM.Text = "In den bereits geschnittenen Vertonungen§07939§"
        Me.chkUseAudioPCM.UseVisualStyleBackColor = False
        Me.chkUseAudioPCM.Visible = False
        '
        'lblWarning
        '
        Me.lblWarning.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblWarning.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblWarning.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblWarning.ForeColor = System.Drawing.Color.White
        Me.lblWarning.Location = New System.Drawing.Point(8, 148)
        Me.lblWarning.Name = "lblWarning"
        Me.lblWarning.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblWarning.Size = New System.Drawing.Size(328, 48)
        Me.lblWarning.TabIndex = 8
        Me.lblWarning.Text = "Warnung: Wenn Sie diese Optionen deaktivieren, werden Textteile unter Umständen m" & _
            "ehrfach in den Sprecherlisten verzeichnet!§06221§"
        Me.lblWarning.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblWarning.Visible = False
        '
        'pnlAvoidTwins
        '
        Me.pnlAvoidTwins.Controls.Add(Me.chkUseMedCollPrivate)
        Me.pnlAvoidTwins.Controls.Add(Me.chkUseDatabase)
        Me.pnlAvoidTwins.Controls.Add(Me.chkUseMedCollCommon)
        Me.pnlAvoidTwins.Controls.Add(Me.chkUseMedCollInstalled)
        Me.pnlAvoidTwins.Controls.Add(Me.lblExclude)
        Me.pnlAvoidTwins.Controls.Add(Me.lblAvoidTwins)
        Me.pnlAvoidTwins.Controls.Add(Me.lblWarning)
        Me.pnlAvoidTwins.Controls.Add(Me.chkUseAudioLists)
        Me.pnlAvoidTwins.Controls.Add(Me.chkUseAudioPCM)
        Me.pnlAvoidTwins.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.pnlAvoidTwins.Location = New System.Drawing.Point(320, 274)
        Me.pnlAvoidTwins.Name = "pnlAvoidTwins"
        Me.pnlAvoidTwins.Size = New System.Drawing.Size(344, 201)
        Me.pnlAvoidTwins.TabIndex = 3
        Me.pnlAvoidTwins.Visible = False
        '
        'chkUseMedCollPrivate
        '
        Me.chkUseMedCollPrivate.AutoSize = True
        Me.chkUseMedCollPrivate.BackColor = System.Drawing.SystemColors.Highlight
        Me.chkUseMedCollPrivate.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkUseMedCollPrivate.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkUseMedCollPrivate.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.chkUseMedCollPrivate.Location = New System.Drawing.Point(8, 80)
        Me.chkUseMedCollPrivate.Name = "chkUseMedCollPrivate"
        Me.chkUseMedCollPrivate.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkUseMedCollPrivate.Size = New System.Drawing.Size(252, 18)
        Me.chkUseMedCollPrivate.TabIndex = 4
        Me.chkUseMedCollPrivate.Text = "In einer persönlichen Media-Sammlung§07940§"
        Me.chkUseMedCollPrivate.UseVisualStyleBackColor = False
        '
        'chkUseDatabase
        '
        Me.chkUseDatabase.AutoSize = True
        Me.chkUseDatabase.BackColor = System.Drawing.SystemColors.Highlight
        Me.chkUseDatabase.Checked = True
        Me.chkUseDatabase.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkUseDatabase.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkUseDatabase.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkUseDatabase.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.chkUseDatabase.Location = New System.Drawing.Point(8, 96)
        Me.chkUseDatabase.Name = "chkUseDatabase"
        Me.chkUseDatabase.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkUseDatabase.Size = New System.Drawing.Size(209, 18)
        Me.chkUseDatabase.TabIndex = 5
        Me.chkUseDatabase.Text = "In der Vertonungs-Datenbank§07941§"
        Me.chkUseDatabase.UseVisualStyleBackColor = False
        '
        'chkUseMedCollCommon
        '
        Me.chkUseMedCollCommon.AutoSize = True
        Me.chkUseMedCollCommon.BackColor = System.Drawing.SystemColors.Highlight
        Me.chkUseMedCollCommon.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkUseMedCollCommon.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkUseMedCollCommon.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.chkUseMedCollCommon.Location = New System.Drawing.Point(8, 64)
        Me.chkUseMedCollCommon.Name = "chkUseMedCollCommon"
        Me.chkUseMedCollCommon.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkUseMedCollCommon.Size = New System.Drawing.Size(247, 18)
        Me.chkUseMedCollCommon.TabIndex = 3
        Me.chkUseMedCollCommon.Text = "In einer öffentlichen Media-Sammlung§07942§"
        Me.chkUseMedCollCommon.UseVisualStyleBackColor = False
        '
        'chkUseMedCollInstalled
        '
        Me.chkUseMedCollInstalled.AutoSize = True
        Me.chkUseMedCollInstalled.BackColor = System.Drawing.SystemColors.Highlight
        Me.chkUseMedCollInstalled.Checked = True
        Me.chkUseMedCollInstalled.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkUseMedCollInstalled.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkUseMedCollInstalled.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkUseMedCollInstalled.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.chkUseMedCollInstalled.Location = New System.Drawing.Point(8, 48)
        Me.chkUseMedCollInstalled.Name = "chkUseMedCollInstalled"
        Me.chkUseMedCollInstalled.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkUseMedCollInstalled.Size = New System.Drawing.Size(254, 18)
        Me.chkUseMedCollInstalled.TabIndex = 2
        Me.chkUseMedCollInstalled.Text = "In einer mitgelieferten Media-Sammlung§07943§"
        Me.chkUseMedCollInstalled.UseVisualStyleBackColor = False
        '
        'lblExclude
        '
        Me.lblExclude.AutoSize = True
        Me.lblExclude.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblExclude.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblExclude.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.lblExclude.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblExclude.Location = New System.Drawing.Point(8, 32)
        Me.lblExclude.Name = "lblExclude"
        Me.lblExclude.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblExclude.Size = New System.Drawing.Size(342, 14)
        Me.lblExclude.TabIndex = 1
        Me.lblExclude.Text = "Textteile NICHT auflisten, wenn sie anderswo zu finden sind:§07944§"
        '
        'lblAvoidTwins
        '
        Me.lblAvoidTwins.AutoSize = True
        Me.lblAvoidTwins.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblAvoidTwins.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblAvoidTwins.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblAvoidTwins.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblAvoidTwins.Location = New System.Drawing.Point(8, 8)
        Me.lblAvoidTwins.Name = "lblAvoidTwins"
        Me.lblAvoidTwins.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblAvoidTwins.Size = New System.Drawing.Size(210, 14)
        Me.lblAvoidTwins.TabIndex = 0
        Me.lblAvoidTwins.Text = "Doppelte Einträge verhindern§06222§"
        '
        'frmAudioList
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.BackColor = System.Drawing.SystemColors.Highlight
        Me.ClientSize = New System.Drawing.Size(666, 540)
        Me.Controls.Add(Me.pnlAvoidTwins)
        Me.Controls.Add(Me.pnlVFile)
        Me.Controls.Add(Me.lblStatus)
        Me.Controls.Add(Me.pnlSettings)
        Me.Controls.Add(Me.pnlLinType)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdStart)
        Me.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.HelpButton = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmAudioList"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.pnlLinType.ResumeLayout(False)
        Me.pnlLinType.PerformLayout()
        Me.pnlSettings.ResumeLayout(False)
        Me.pnlSettings.PerformLayout()
        Me.pnlVFile.ResumeLayout(False)
        Me.pnlVFile.PerformLayout()
        Me.pnlAvoidTwins.ResumeLayout(False)
        Me.pnlAvoidTwins.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Public WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents cboLang As System.Windows.Forms.ComboBox
    Public WithEvents lblLang As System.Windows.Forms.Label
    Friend WithEvents lstVFile As System.Windows.Forms.CheckedListBox
    Friend WithEvents pnlLinType As System.Windows.Forms.Panel
    Public WithEvents lblLinType As System.Windows.Forms.Label
    Public WithEvents chkPhrGap As System.Windows.Forms.CheckBox
    Public WithEvents chkWrdGap As System.Windows.Forms.CheckBox
    Public WithEvents chkPhrLinNormal As System.Windows.Forms.CheckBox
    Public WithEvents chkPhrLinComment As System.Windows.Forms.CheckBox
    Public WithEvents chkPhrLinForm As System.Windows.Forms.CheckBox
    Public WithEvents chkPhrAddInfo As System.Windows.Forms.CheckBox
    Public WithEvents chkWrdLinNormal As System.Windows.Forms.CheckBox
    Public WithEvents chkWrdLinComment As System.Windows.Forms.CheckBox
    Public WithEvents chkWrdLinForm As System.Windows.Forms.CheckBox
    Public WithEvents chkWrdAddInfo As System.Windows.Forms.CheckBox
    Public WithEvents chkSeparateWrdAndPhr As System.Windows.Forms.CheckBox
    Public WithEvents Label1 As System.Windows.Forms.Label
    Public WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtWrdsPerList As System.Windows.Forms.TextBox
    Friend WithEvents txtPhrsPerList As System.Windows.Forms.TextBox
    Public WithEvents cmdStart As System.Windows.Forms.Button
    Public WithEvents lblVFiles As System.Windows.Forms.Label
    Friend WithEvents pnlSettings As System.Windows.Forms.Panel
    Public WithEvents lblSettings As System.Windows.Forms.Label
    Public WithEvents lblStatus As System.Windows.Forms.Label
    Public WithEvents cmdCheckAll As System.Windows.Forms.Button
    Public WithEvents cmdCheckNone As System.Windows.Forms.Button
    Public WithEvents chkSeparateMaleAndFemale As System.Windows.Forms.CheckBox
    Friend WithEvents pnlVFile As System.Windows.Forms.Panel
    Public WithEvents Label4 As System.Windows.Forms.Label
    Public WithEvents Label3 As System.Windows.Forms.Label
    Public WithEvents chkUseAudioPCM As System.Windows.Forms.CheckBox
    Public WithEvents chkUseAudioLists As System.Windows.Forms.CheckBox
    Friend WithEvents lblWarning As System.Windows.Forms.Label
    Friend WithEvents pnlAvoidTwins As System.Windows.Forms.Panel
    Public WithEvents lblAvoidTwins As System.Windows.Forms.Label
    Public WithEvents cmdPrefs As System.Windows.Forms.Button
    Public WithEvents chkUseMedCollCommon As System.Windows.Forms.CheckBox
    Public WithEvents chkUseMedCollInstalled As System.Windows.Forms.CheckBox
    Public WithEvents lblExclude As System.Windows.Forms.Label
    Public WithEvents chkUseMedCollPrivate As System.Windows.Forms.CheckBox
    Public WithEvents chkUseDatabase As System.Windows.Forms.CheckBox
    Friend WithEvents fbdDest As System.Windows.Forms.FolderBrowserDialog
End Class
