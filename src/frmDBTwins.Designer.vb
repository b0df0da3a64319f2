Option Explicit On
Option Strict On

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDBTwins
    Inherits System.Windows.Forms.Form

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Private components As System.ComponentModel.IContainer
    Public ToolTip1 As System.Windows.Forms.ToolTip
    Public WithEvents chkDelAuto As System.Windows.Forms.CheckBox
    Public WithEvents chkRigFillSty0 As System.Windows.Forms.CheckBox
    Public WithEvents chkDel As System.Windows.Forms.CheckBox
    Public WithEvents chkRigFill As System.Windows.Forms.CheckBox
    Public WithEvents chkCaseSensitive As System.Windows.Forms.CheckBox
    Public WithEvents chkSep As System.Windows.Forms.CheckBox
    Public WithEvents chkSty As System.Windows.Forms.CheckBox
    Public WithEvents chkAdd As System.Windows.Forms.CheckBox
    Public WithEvents chkMed As System.Windows.Forms.CheckBox
    Public WithEvents chkPhr As System.Windows.Forms.CheckBox
    Public WithEvents chkWrd As System.Windows.Forms.CheckBox
    Public WithEvents chkField_2 As System.Windows.Forms.CheckBox
    Public WithEvents chkField_1 As System.Windows.Forms.CheckBox
    Public WithEvents cmdOK As System.Windows.Forms.Button
    Public WithEvents cmdCancel As System.Windows.Forms.Button
    Public WithEvents lblStatus As System.Windows.Forms.Label
    Public WithEvents lblInfo As System.Windows.Forms.Label
    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.chkDelAuto = New System.Windows.Forms.CheckBox
        Me.chkRigFillSty0 = New System.Windows.Forms.CheckBox
        Me.chkDel = New System.Windows.Forms.CheckBox
        Me.chkSetBook = New System.Windows.Forms.CheckBox
        Me.chkRigFill = New System.Windows.Forms.CheckBox
        Me.chkCaseSensitive = New System.Windows.Forms.CheckBox
        Me.chkSep = New System.Windows.Forms.CheckBox
        Me.chkSty = New System.Windows.Forms.CheckBox
        Me.chkAdd = New System.Windows.Forms.CheckBox
        Me.chkMed = New System.Windows.Forms.CheckBox
        Me.chkPhr = New System.Windows.Forms.CheckBox
        Me.chkWrd = New System.Windows.Forms.CheckBox
        Me.chkField_2 = New System.Windows.Forms.CheckBox
        Me.chkField_1 = New System.Windows.Forms.CheckBox
        Me.cmdOK = New System.Windows.Forms.Button
        Me.cmdCancel = New System.Windows.Forms.Button
        Me.lblStatus = New System.Windows.Forms.Label
        Me.lblInfo = New System.Windows.Forms.Label
        Me.chkGap = New System.Windows.Forms.CheckBox
        Me.bgwTwins = New System.ComponentModel.BackgroundWorker
        Me.pnlTwinField = New System.Windows.Forms.Panel
        Me.pnlTwinSettings = New System.Windows.Forms.Panel
        Me.lblWarning = New System.Windows.Forms.Label
        Me.cboSetBookMode = New System.Windows.Forms.ComboBox
        Me.pnlTwinField.SuspendLayout()
        Me.pnlTwinSettings.SuspendLayout()
        Me.SuspendLayout()
        '
        'chkDelAuto
        '
        Me.chkDelAuto.AutoSize = True
        Me.chkDelAuto.BackColor = System.Drawing.SystemColors.Highlight
        Me.chkDelAuto.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkDelAuto.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkDelAuto.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.chkDelAuto.Location = New System.Drawing.Point(24, 80)
        Me.chkDelAuto.Name = "chkDelAuto"
        Me.chkDelAuto.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkDelAuto.Size = New System.Drawing.Size(183, 18)
        Me.chkDelAuto.TabIndex = 97
        Me.chkDelAuto.Text = "Doppelte sofort löschen§00846§"
        Me.ToolTip1.SetToolTip(Me.chkDelAuto, "Diese Option sollte nur aktiviert werden, wenn ausschließlich die westliche Codep" & _
                "age, kein Rückwärts- und kein Sonder-Schriftstil (wie SGreek) verwendet wird§008" & _
                "47§")
        Me.chkDelAuto.UseVisualStyleBackColor = False
        Me.chkDelAuto.Visible = False
        '
        'chkRigFillSty0
        '
        Me.chkRigFillSty0.AutoSize = True
        Me.chkRigFillSty0.BackColor = System.Drawing.SystemColors.Highlight
        Me.chkRigFillSty0.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkRigFillSty0.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkRigFillSty0.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.chkRigFillSty0.Location = New System.Drawing.Point(24, 116)
        Me.chkRigFillSty0.Name = "chkRigFillSty0"
        Me.chkRigFillSty0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkRigFillSty0.Size = New System.Drawing.Size(160, 18)
        Me.chkRigFillSty0.TabIndex = 99
        Me.chkRigFillSty0.Text = "Schriftstile löschen§00848§"
        Me.ToolTip1.SetToolTip(Me.chkRigFillSty0, "Diese Option sollte nur aktiviert werden, wenn ausschließlich die westliche Codep" & _
                "age, kein Rückwärts- und kein Sonder-Schriftstil (wie SGreek) verwendet wird§008" & _
                "49§")
        Me.chkRigFillSty0.UseVisualStyleBackColor = False
        Me.chkRigFillSty0.Visible = False
        '
        'chkDel
        '
        Me.chkDel.AutoSize = True
        Me.chkDel.BackColor = System.Drawing.SystemColors.Highlight
        Me.chkDel.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkDel.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkDel.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.chkDel.Location = New System.Drawing.Point(8, 62)
        Me.chkDel.Name = "chkDel"
        Me.chkDel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkDel.Size = New System.Drawing.Size(188, 18)
        Me.chkDel.TabIndex = 96
        Me.chkDel.Text = "Einträge zusammenlegen§00850§"
        Me.ToolTip1.SetToolTip(Me.chkDel, "Diese Option fasst Zwillings-V+einträge im jeweils ersten Eintrag zusammen und mar" & _
                "kiert die übrigen Einträge mit einem Lesezeichen, so dass sie dann gelöscht wer" & _
                "den können§00851§")
        Me.chkDel.UseVisualStyleBackColor = False
        Me.chkDel.Visible = False
        '
        'chkSetBook
        '
        Me.chkSetBook.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.chkSetBook.AutoSize = True
        Me.chkSetBook.BackColor = System.Drawing.SystemColors.Highlight
        Me.chkSetBook.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkSetBook.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkSetBook.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.chkSetBook.Location = New System.Drawing.Point(23, 230)
        Me.chkSetBook.Name = "chkSetBook"
        Me.chkSetBook.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkSetBook.Size = New System.Drawing.Size(211, 18)
        Me.chkSetBook.TabIndex = 4
        Me.chkSetBook.Text = "Doppelte mit Lesezeichen markieren§09755§"
        Me.chkSetBook.UseVisualStyleBackColor = False
        '
        'chkRigFill
        '
        Me.chkRigFill.AutoSize = True
        Me.chkRigFill.BackColor = System.Drawing.SystemColors.Highlight
        Me.chkRigFill.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkRigFill.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkRigFill.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.chkRigFill.Location = New System.Drawing.Point(8, 98)
        Me.chkRigFill.Name = "chkRigFill"
        Me.chkRigFill.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkRigFill.Size = New System.Drawing.Size(179, 18)
        Me.chkRigFill.TabIndex = 98
        Me.chkRigFill.Text = "Richtige Alt. abgleichen§00852§"
        Me.chkRigFill.UseVisualStyleBackColor = False
        Me.chkRigFill.Visible = False
        '
        'chkCaseSensitive
        '
        Me.chkCaseSensitive.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.chkCaseSensitive.AutoSize = True
        Me.chkCaseSensitive.BackColor = System.Drawing.SystemColors.Highlight
        Me.chkCaseSensitive.Checked = True
        Me.chkCaseSensitive.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkCaseSensitive.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkCaseSensitive.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkCaseSensitive.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.chkCaseSensitive.Location = New System.Drawing.Point(23, 212)
        Me.chkCaseSensitive.Name = "chkCaseSensitive"
        Me.chkCaseSensitive.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkCaseSensitive.Size = New System.Drawing.Size(195, 18)
        Me.chkCaseSensitive.TabIndex = 3
        Me.chkCaseSensitive.Text = "Groß-/Kleinschreibung beachten§09756§"
        Me.chkCaseSensitive.UseVisualStyleBackColor = False
        '
        'chkSep
        '
        Me.chkSep.AutoSize = True
        Me.chkSep.BackColor = System.Drawing.SystemColors.Highlight
        Me.chkSep.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkSep.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkSep.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.chkSep.Location = New System.Drawing.Point(8, 44)
        Me.chkSep.Name = "chkSep"
        Me.chkSep.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkSep.Size = New System.Drawing.Size(120, 18)
        Me.chkSep.TabIndex = 2
        Me.chkSep.Text = "Trenntexte§00854§"
        Me.chkSep.UseVisualStyleBackColor = False
        '
        'chkSty
        '
        Me.chkSty.AutoSize = True
        Me.chkSty.BackColor = System.Drawing.SystemColors.Highlight
        Me.chkSty.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkSty.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkSty.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.chkSty.Location = New System.Drawing.Point(8, 62)
        Me.chkSty.Name = "chkSty"
        Me.chkSty.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkSty.Size = New System.Drawing.Size(119, 18)
        Me.chkSty.TabIndex = 3
        Me.chkSty.Text = "Schriftstile§00855§"
        Me.chkSty.UseVisualStyleBackColor = False
        '
        'chkAdd
        '
        Me.chkAdd.AutoSize = True
        Me.chkAdd.BackColor = System.Drawing.SystemColors.Highlight
        Me.chkAdd.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkAdd.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkAdd.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.chkAdd.Location = New System.Drawing.Point(8, 98)
        Me.chkAdd.Name = "chkAdd"
        Me.chkAdd.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkAdd.Size = New System.Drawing.Size(167, 18)
        Me.chkAdd.TabIndex = 5
        Me.chkAdd.Text = "Zusatzinformationen§00856§"
        Me.chkAdd.UseVisualStyleBackColor = False
        '
        'chkMed
        '
        Me.chkMed.AutoSize = True
        Me.chkMed.BackColor = System.Drawing.SystemColors.Highlight
        Me.chkMed.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkMed.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkMed.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.chkMed.Location = New System.Drawing.Point(8, 80)
        Me.chkMed.Name = "chkMed"
        Me.chkMed.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkMed.Size = New System.Drawing.Size(147, 18)
        Me.chkMed.TabIndex = 4
        Me.chkMed.Text = "Media-Verweise§00857§"
        Me.chkMed.UseVisualStyleBackColor = False
        '
        'chkPhr
        '
        Me.chkPhr.AutoSize = True
        Me.chkPhr.BackColor = System.Drawing.SystemColors.Highlight
        Me.chkPhr.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkPhr.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkPhr.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.chkPhr.Location = New System.Drawing.Point(8, 26)
        Me.chkPhr.Name = "chkPhr"
        Me.chkPhr.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkPhr.Size = New System.Drawing.Size(96, 18)
        Me.chkPhr.TabIndex = 1
        Me.chkPhr.Text = "Sätze§00858§"
        Me.chkPhr.UseVisualStyleBackColor = False
        '
        'chkWrd
        '
        Me.chkWrd.AutoSize = True
        Me.chkWrd.BackColor = System.Drawing.SystemColors.Highlight
        Me.chkWrd.Checked = True
        Me.chkWrd.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkWrd.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkWrd.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkWrd.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.chkWrd.Location = New System.Drawing.Point(8, 8)
        Me.chkWrd.Name = "chkWrd"
        Me.chkWrd.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkWrd.Size = New System.Drawing.Size(153, 18)
        Me.chkWrd.TabIndex = 0
        Me.chkWrd.Text = "V+n{{keywords}}§00859§"
        Me.chkWrd.UseVisualStyleBackColor = False
        '
        'chkField_2
        '
        Me.chkField_2.AutoSize = True
        Me.chkField_2.BackColor = System.Drawing.SystemColors.Highlight
        Me.chkField_2.Checked = True
        Me.chkField_2.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkField_2.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkField_2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkField_2.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.chkField_2.Location = New System.Drawing.Point(8, 26)
        Me.chkField_2.Name = "chkField_2"
        Me.chkField_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkField_2.Size = New System.Drawing.Size(118, 18)
        Me.chkField_2.TabIndex = 1
        Me.chkField_2.Text = "Sprache 2§00860§"
        Me.chkField_2.UseVisualStyleBackColor = False
        '
        'chkField_1
        '
        Me.chkField_1.AutoSize = True
        Me.chkField_1.BackColor = System.Drawing.SystemColors.Highlight
        Me.chkField_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkField_1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkField_1.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.chkField_1.Location = New System.Drawing.Point(8, 8)
        Me.chkField_1.Name = "chkField_1"
        Me.chkField_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkField_1.Size = New System.Drawing.Size(118, 18)
        Me.chkField_1.TabIndex = 0
        Me.chkField_1.Text = "Sprache 1§00861§"
        Me.chkField_1.UseVisualStyleBackColor = False
        '
        'cmdOK
        '
        Me.cmdOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdOK.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdOK.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdOK.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdOK.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdOK.Location = New System.Drawing.Point(296, 315)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdOK.Size = New System.Drawing.Size(80, 25)
        Me.cmdOK.TabIndex = 9
        Me.cmdOK.Text = "&OK§00862§"
        Me.cmdOK.UseVisualStyleBackColor = False
        '
        'cmdCancel
        '
        Me.cmdCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdCancel.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdCancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCancel.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCancel.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdCancel.Location = New System.Drawing.Point(208, 315)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdCancel.Size = New System.Drawing.Size(80, 25)
        Me.cmdCancel.TabIndex = 8
        Me.cmdCancel.Text = "&Abbrechen§00863§"
        Me.cmdCancel.UseVisualStyleBackColor = False
        '
        'lblStatus
        '
        Me.lblStatus.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblStatus.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblStatus.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblStatus.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStatus.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblStatus.Location = New System.Drawing.Point(23, 320)
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblStatus.Size = New System.Drawing.Size(169, 17)
        Me.lblStatus.TabIndex = 7
        Me.lblStatus.Text = "Status§00864§"
        Me.lblStatus.Visible = False
        '
        'lblInfo
        '
        Me.lblInfo.AutoSize = True
        Me.lblInfo.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblInfo.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblInfo.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblInfo.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblInfo.Location = New System.Drawing.Point(24, 24)
        Me.lblInfo.Name = "lblInfo"
        Me.lblInfo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblInfo.Size = New System.Drawing.Size(386, 14)
        Me.lblInfo.TabIndex = 0
        Me.lblInfo.Text = "Einträge anzeigen, die in folgenden Feldern übereinstimmen:§00865§"
        '
        'chkGap
        '
        Me.chkGap.AutoSize = True
        Me.chkGap.BackColor = System.Drawing.SystemColors.Highlight
        Me.chkGap.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkGap.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkGap.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.chkGap.Location = New System.Drawing.Point(8, 116)
        Me.chkGap.Name = "chkGap"
        Me.chkGap.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkGap.Size = New System.Drawing.Size(138, 18)
        Me.chkGap.TabIndex = 6
        Me.chkGap.Text = "Lückenmarkierungen§09757§"
        Me.chkGap.UseVisualStyleBackColor = False
        '
        'bgwTwins
        '
        Me.bgwTwins.WorkerReportsProgress = True
        Me.bgwTwins.WorkerSupportsCancellation = True
        '
        'pnlTwinField
        '
        Me.pnlTwinField.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.pnlTwinField.Controls.Add(Me.chkField_2)
        Me.pnlTwinField.Controls.Add(Me.chkField_1)
        Me.pnlTwinField.Controls.Add(Me.chkDel)
        Me.pnlTwinField.Controls.Add(Me.chkRigFill)
        Me.pnlTwinField.Controls.Add(Me.chkRigFillSty0)
        Me.pnlTwinField.Controls.Add(Me.chkDelAuto)
        Me.pnlTwinField.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.pnlTwinField.Location = New System.Drawing.Point(16, 48)
        Me.pnlTwinField.Name = "pnlTwinField"
        Me.pnlTwinField.Size = New System.Drawing.Size(176, 160)
        Me.pnlTwinField.TabIndex = 1
        '
        'pnlTwinSettings
        '
        Me.pnlTwinSettings.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlTwinSettings.Controls.Add(Me.chkGap)
        Me.pnlTwinSettings.Controls.Add(Me.chkSep)
        Me.pnlTwinSettings.Controls.Add(Me.chkSty)
        Me.pnlTwinSettings.Controls.Add(Me.chkAdd)
        Me.pnlTwinSettings.Controls.Add(Me.chkMed)
        Me.pnlTwinSettings.Controls.Add(Me.chkPhr)
        Me.pnlTwinSettings.Controls.Add(Me.chkWrd)
        Me.pnlTwinSettings.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.pnlTwinSettings.Location = New System.Drawing.Point(192, 48)
        Me.pnlTwinSettings.Name = "pnlTwinSettings"
        Me.pnlTwinSettings.Size = New System.Drawing.Size(203, 160)
        Me.pnlTwinSettings.TabIndex = 2
        '
        'lblWarning
        '
        Me.lblWarning.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblWarning.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblWarning.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblWarning.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblWarning.ForeColor = System.Drawing.Color.White
        Me.lblWarning.Location = New System.Drawing.Point(43, 276)
        Me.lblWarning.Name = "lblWarning"
        Me.lblWarning.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblWarning.Size = New System.Drawing.Size(332, 34)
        Me.lblWarning.TabIndex = 6
        Me.lblWarning.Text = "Warnung: Alle übrigen Lesezeichen dieser V+datei werden gelöscht!§09758§"
        Me.lblWarning.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblWarning.Visible = False
        '
        'cboSetBookMode
        '
        Me.cboSetBookMode.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboSetBookMode.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSetBookMode.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.cboSetBookMode.FormattingEnabled = True
        Me.cboSetBookMode.Location = New System.Drawing.Point(43, 250)
        Me.cboSetBookMode.Name = "cboSetBookMode"
        Me.cboSetBookMode.Size = New System.Drawing.Size(332, 22)
        Me.cboSetBookMode.TabIndex = 5
        Me.cboSetBookMode.Visible = False
        '
        'frmDBTwins
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.BackColor = System.Drawing.SystemColors.Highlight
        Me.ClientSize = New System.Drawing.Size(395, 356)
        Me.Controls.Add(Me.cboSetBookMode)
        Me.Controls.Add(Me.lblWarning)
        Me.Controls.Add(Me.chkSetBook)
        Me.Controls.Add(Me.chkCaseSensitive)
        Me.Controls.Add(Me.pnlTwinSettings)
        Me.Controls.Add(Me.pnlTwinField)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.lblStatus)
        Me.Controls.Add(Me.lblInfo)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.HelpButton = True
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(3, 22)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmDBTwins"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.pnlTwinField.ResumeLayout(False)
        Me.pnlTwinField.PerformLayout()
        Me.pnlTwinSettings.ResumeLayout(False)
        Me.pnlTwinSettings.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Public WithEvents chkGap As System.Windows.Forms.CheckBox
    Friend WithEvents bgwTwins As System.ComponentModel.BackgroundWorker
    Friend WithEvents pnlTwinField As System.Windows.Forms.Panel
    Friend WithEvents pnlTwinSettings As System.Windows.Forms.Panel
    Public WithEvents chkSetBook As System.Windows.Forms.CheckBox
    Friend WithEvents lblWarning As System.Windows.Forms.Label
    Friend WithEvents cboSetBookMode As System.Windows.Forms.ComboBox
End Class
