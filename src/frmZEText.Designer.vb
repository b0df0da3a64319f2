<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmZEText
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

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.cmdDictSelAll = New System.Windows.Forms.Button()
        Me.cmdDictSelNone = New System.Windows.Forms.Button()
        Me.cmdStart = New System.Windows.Forms.Button()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.txtFolder = New System.Windows.Forms.TextBox()
        Me.lblFolder = New System.Windows.Forms.Label()
        Me.cmdChangeFolder = New System.Windows.Forms.Button()
        Me.txtAuthor = New System.Windows.Forms.TextBox()
        Me.lblAuthor = New System.Windows.Forms.Label()
        Me.lblBook = New System.Windows.Forms.Label()
        Me.lstBook = New System.Windows.Forms.CheckedListBox()
        Me.txtSentLenMin = New System.Windows.Forms.TextBox()
        Me.txtSentLenMax = New System.Windows.Forms.TextBox()
        Me.lblSentLenTo = New System.Windows.Forms.Label()
        Me.lblSentLen = New System.Windows.Forms.Label()
        Me.lblSentLenWords = New System.Windows.Forms.Label()
        Me.lblSentLenIdealWords = New System.Windows.Forms.Label()
        Me.txtSentLenIdealMin = New System.Windows.Forms.TextBox()
        Me.txtSentLenIdealMax = New System.Windows.Forms.TextBox()
        Me.lblSentLenIdealTo = New System.Windows.Forms.Label()
        Me.lblSentLenIdeal = New System.Windows.Forms.Label()
        Me.txtSaveNSent = New System.Windows.Forms.TextBox()
        Me.lblSavenSent = New System.Windows.Forms.Label()
        Me.chkIdentical = New System.Windows.Forms.CheckBox()
        Me.chkMarkFormPos = New System.Windows.Forms.CheckBox()
        Me.lblLemmaSentList = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtWeightWordCount1 = New System.Windows.Forms.TextBox()
        Me.txtWeightWordCount2 = New System.Windows.Forms.TextBox()
        Me.lblWeightWordCount = New System.Windows.Forms.Label()
        Me.txtWeightLemmaCountMin1 = New System.Windows.Forms.TextBox()
        Me.txtWeightLemmaCountMin2 = New System.Windows.Forms.TextBox()
        Me.lblWeightLemmaCountMin = New System.Windows.Forms.Label()
        Me.txtWeightFormCountMin1 = New System.Windows.Forms.TextBox()
        Me.txtWeightFormCountMin2 = New System.Windows.Forms.TextBox()
        Me.lblWeightFormCountMin = New System.Windows.Forms.Label()
        Me.txtWeightLemmaDiff1 = New System.Windows.Forms.TextBox()
        Me.txtWeightLemmaDiff2 = New System.Windows.Forms.TextBox()
        Me.lblWeightLemmaDiff = New System.Windows.Forms.Label()
        Me.txtWeightFormDiff1 = New System.Windows.Forms.TextBox()
        Me.txtWeightFormDiff2 = New System.Windows.Forms.TextBox()
        Me.lblWeightFormDiff = New System.Windows.Forms.Label()
        Me.txtWeightMainFormDiff1 = New System.Windows.Forms.TextBox()
        Me.txtWeightMainFormDiff2 = New System.Windows.Forms.TextBox()
        Me.lblWeightMainFormDiff = New System.Windows.Forms.Label()
        Me.txtWeightnMainLemma1 = New System.Windows.Forms.TextBox()
        Me.txtWeightnMainLemma2 = New System.Windows.Forms.TextBox()
        Me.lblWeightnMainLemma = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.lblLemmaChoiceNum = New System.Windows.Forms.Label()
        Me.txtLemmaChoiceMin = New System.Windows.Forms.TextBox()
        Me.txtLemmaChoiceMax = New System.Windows.Forms.TextBox()
        Me.lblLemmaChoiceTo = New System.Windows.Forms.Label()
        Me.optLemmaChoice = New System.Windows.Forms.RadioButton()
        Me.optLemmaAll = New System.Windows.Forms.RadioButton()
        Me.lblTask = New System.Windows.Forms.Label()
        Me.timStatus = New System.Windows.Forms.Timer(Me.components)
        Me.bgwEText = New System.ComponentModel.BackgroundWorker()
        Me.chkExcludeCapitals = New System.Windows.Forms.CheckBox()
        Me.lblLemma = New System.Windows.Forms.Label()
        Me.txtExactRefLimit = New System.Windows.Forms.TextBox()
        Me.lblExactRefLimit = New System.Windows.Forms.Label()
        Me.lblExactRefLimitUnit = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'cmdDictSelAll
        '
        Me.cmdDictSelAll.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdDictSelAll.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdDictSelAll.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdDictSelAll.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdDictSelAll.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdDictSelAll.Location = New System.Drawing.Point(16, 500)
        Me.cmdDictSelAll.Name = "cmdDictSelAll"
        Me.cmdDictSelAll.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdDictSelAll.Size = New System.Drawing.Size(112, 25)
        Me.cmdDictSelAll.TabIndex = 7
        Me.cmdDictSelAll.Text = "Alle {{Wörterbücher}} auswählen§07157§"
        Me.ToolTip1.SetToolTip(Me.cmdDictSelAll, "Alle Wörterbücher in der Liste auswählen§07158§")
        Me.cmdDictSelAll.UseVisualStyleBackColor = False
        '
        'cmdDictSelNone
        '
        Me.cmdDictSelNone.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdDictSelNone.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdDictSelNone.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdDictSelNone.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdDictSelNone.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdDictSelNone.Location = New System.Drawing.Point(128, 500)
        Me.cmdDictSelNone.Name = "cmdDictSelNone"
        Me.cmdDictSelNone.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdDictSelNone.Size = New System.Drawing.Size(112, 25)
        Me.cmdDictSelNone.TabIndex = 8
        Me.cmdDictSelNone.Text = "Nichts auswählen§07159§"
        Me.ToolTip1.SetToolTip(Me.cmdDictSelNone, "Keines der Wörterbücher in der Liste auswählen§07160§")
        Me.cmdDictSelNone.UseVisualStyleBackColor = False
        '
        'cmdStart
        '
        Me.cmdStart.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdStart.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdStart.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdStart.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdStart.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdStart.Location = New System.Drawing.Point(272, 500)
        Me.cmdStart.Name = "cmdStart"
        Me.cmdStart.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdStart.Size = New System.Drawing.Size(112, 25)
        Me.cmdStart.TabIndex = 53
        Me.cmdStart.Text = "Start§07161§"
        Me.cmdStart.UseVisualStyleBackColor = False
        '
        'cmdCancel
        '
        Me.cmdCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdCancel.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdCancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCancel.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCancel.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdCancel.Location = New System.Drawing.Point(686, 500)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdCancel.Size = New System.Drawing.Size(96, 25)
        Me.cmdCancel.TabIndex = 56
        Me.cmdCancel.Text = "S&chließen§07162§"
        Me.cmdCancel.UseVisualStyleBackColor = False
        '
        'txtFolder
        '
        Me.txtFolder.AcceptsReturn = True
        Me.txtFolder.BackColor = System.Drawing.SystemColors.Window
        Me.txtFolder.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtFolder.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFolder.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtFolder.Location = New System.Drawing.Point(16, 32)
        Me.txtFolder.MaxLength = 0
        Me.txtFolder.Name = "txtFolder"
        Me.txtFolder.ReadOnly = True
        Me.txtFolder.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtFolder.Size = New System.Drawing.Size(176, 20)
        Me.txtFolder.TabIndex = 1
        Me.txtFolder.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblFolder
        '
        Me.lblFolder.AutoSize = True
        Me.lblFolder.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblFolder.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblFolder.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFolder.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblFolder.Location = New System.Drawing.Point(16, 16)
        Me.lblFolder.Name = "lblFolder"
        Me.lblFolder.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblFolder.Size = New System.Drawing.Size(120, 14)
        Me.lblFolder.TabIndex = 0
        Me.lblFolder.Text = "E-Text-Ordner:§07163§"
        '
        'cmdChangeFolder
        '
        Me.cmdChangeFolder.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdChangeFolder.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdChangeFolder.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdChangeFolder.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdChangeFolder.Location = New System.Drawing.Point(200, 32)
        Me.cmdChangeFolder.Name = "cmdChangeFolder"
        Me.cmdChangeFolder.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdChangeFolder.Size = New System.Drawing.Size(40, 21)
        Me.cmdChangeFolder.TabIndex = 2
        Me.cmdChangeFolder.Text = "...§07164§"
        Me.cmdChangeFolder.UseVisualStyleBackColor = False
        '
        'txtAuthor
        '
        Me.txtAuthor.AcceptsReturn = True
        Me.txtAuthor.BackColor = System.Drawing.SystemColors.Window
        Me.txtAuthor.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtAuthor.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAuthor.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtAuthor.Location = New System.Drawing.Point(16, 72)
        Me.txtAuthor.MaxLength = 0
        Me.txtAuthor.Name = "txtAuthor"
        Me.txtAuthor.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtAuthor.Size = New System.Drawing.Size(224, 20)
        Me.txtAuthor.TabIndex = 4
        '
        'lblAuthor
        '
        Me.lblAuthor.AutoSize = True
        Me.lblAuthor.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblAuthor.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblAuthor.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAuthor.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblAuthor.Location = New System.Drawing.Point(16, 56)
        Me.lblAuthor.Name = "lblAuthor"
        Me.lblAuthor.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblAuthor.Size = New System.Drawing.Size(79, 14)
        Me.lblAuthor.TabIndex = 3
        Me.lblAuthor.Text = "Autor:§07165§"
        '
        'lblBook
        '
        Me.lblBook.AutoSize = True
        Me.lblBook.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblBook.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblBook.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBook.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblBook.Location = New System.Drawing.Point(16, 104)
        Me.lblBook.Name = "lblBook"
        Me.lblBook.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblBook.Size = New System.Drawing.Size(87, 14)
        Me.lblBook.TabIndex = 5
        Me.lblBook.Text = "Bücher:§07166§"
        '
        'lstBook
        '
        Me.lstBook.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lstBook.BackColor = System.Drawing.SystemColors.Window
        Me.lstBook.CheckOnClick = True
        Me.lstBook.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstBook.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstBook.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstBook.FormattingEnabled = True
        Me.lstBook.IntegralHeight = False
        Me.lstBook.Location = New System.Drawing.Point(16, 120)
        Me.lstBook.Name = "lstBook"
        Me.lstBook.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstBook.Size = New System.Drawing.Size(224, 372)
        Me.lstBook.TabIndex = 6
        '
        'txtSentLenMin
        '
        Me.txtSentLenMin.AcceptsReturn = True
        Me.txtSentLenMin.BackColor = System.Drawing.SystemColors.Window
        Me.txtSentLenMin.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtSentLenMin.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSentLenMin.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtSentLenMin.Location = New System.Drawing.Point(456, 149)
        Me.txtSentLenMin.MaxLength = 0
        Me.txtSentLenMin.Name = "txtSentLenMin"
        Me.txtSentLenMin.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtSentLenMin.Size = New System.Drawing.Size(33, 20)
        Me.txtSentLenMin.TabIndex = 17
        Me.txtSentLenMin.Text = "3"
        Me.txtSentLenMin.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtSentLenMax
        '
        Me.txtSentLenMax.AcceptsReturn = True
        Me.txtSentLenMax.BackColor = System.Drawing.SystemColors.Window
        Me.txtSentLenMax.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtSentLenMax.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSentLenMax.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtSentLenMax.Location = New System.Drawing.Point(512, 149)
        Me.txtSentLenMax.MaxLength = 0
        Me.txtSentLenMax.Name = "txtSentLenMax"
        Me.txtSentLenMax.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtSentLenMax.Size = New System.Drawing.Size(33, 20)
        Me.txtSentLenMax.TabIndex = 19
        Me.txtSentLenMax.Text = "25"
        Me.txtSentLenMax.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblSentLenTo
        '
        Me.lblSentLenTo.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblSentLenTo.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSentLenTo.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSentLenTo.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblSentLenTo.Location = New System.Drawing.Point(490, 152)
        Me.lblSentLenTo.Name = "lblSentLenTo"
        Me.lblSentLenTo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSentLenTo.Size = New System.Drawing.Size(21, 17)
        Me.lblSentLenTo.TabIndex = 18
        Me.lblSentLenTo.Text = "{{X}} bis {{Y Wörter}}§07167§"
        Me.lblSentLenTo.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblSentLen
        '
        Me.lblSentLen.AutoSize = True
        Me.lblSentLen.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblSentLen.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSentLen.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSentLen.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblSentLen.Location = New System.Drawing.Point(272, 152)
        Me.lblSentLen.Name = "lblSentLen"
        Me.lblSentLen.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSentLen.Size = New System.Drawing.Size(158, 14)
        Me.lblSentLen.TabIndex = 16
        Me.lblSentLen.Text = "Zwingende Satzlänge:§07168§"
        '
        'lblSentLenWords
        '
        Me.lblSentLenWords.AutoSize = True
        Me.lblSentLenWords.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblSentLenWords.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSentLenWords.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSentLenWords.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblSentLenWords.Location = New System.Drawing.Point(552, 152)
        Me.lblSentLenWords.Name = "lblSentLenWords"
        Me.lblSentLenWords.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSentLenWords.Size = New System.Drawing.Size(82, 14)
        Me.lblSentLenWords.TabIndex = 20
        Me.lblSentLenWords.Text = "Wörter§07169§"
        '
        'lblSentLenIdealWords
        '
        Me.lblSentLenIdealWords.AutoSize = True
        Me.lblSentLenIdealWords.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblSentLenIdealWords.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSentLenIdealWords.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSentLenIdealWords.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblSentLenIdealWords.Location = New System.Drawing.Point(552, 174)
        Me.lblSentLenIdealWords.Name = "lblSentLenIdealWords"
        Me.lblSentLenIdealWords.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSentLenIdealWords.Size = New System.Drawing.Size(82, 14)
        Me.lblSentLenIdealWords.TabIndex = 25
        Me.lblSentLenIdealWords.Text = "Wörter§07170§"
        '
        'txtSentLenIdealMin
        '
        Me.txtSentLenIdealMin.AcceptsReturn = True
        Me.txtSentLenIdealMin.BackColor = System.Drawing.SystemColors.Window
        Me.txtSentLenIdealMin.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtSentLenIdealMin.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSentLenIdealMin.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtSentLenIdealMin.Location = New System.Drawing.Point(456, 171)
        Me.txtSentLenIdealMin.MaxLength = 0
        Me.txtSentLenIdealMin.Name = "txtSentLenIdealMin"
        Me.txtSentLenIdealMin.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtSentLenIdealMin.Size = New System.Drawing.Size(33, 20)
        Me.txtSentLenIdealMin.TabIndex = 22
        Me.txtSentLenIdealMin.Text = "5"
        Me.txtSentLenIdealMin.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtSentLenIdealMax
        '
        Me.txtSentLenIdealMax.AcceptsReturn = True
        Me.txtSentLenIdealMax.BackColor = System.Drawing.SystemColors.Window
        Me.txtSentLenIdealMax.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtSentLenIdealMax.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSentLenIdealMax.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtSentLenIdealMax.Location = New System.Drawing.Point(512, 171)
        Me.txtSentLenIdealMax.MaxLength = 0
        Me.txtSentLenIdealMax.Name = "txtSentLenIdealMax"
        Me.txtSentLenIdealMax.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtSentLenIdealMax.Size = New System.Drawing.Size(33, 20)
        Me.txtSentLenIdealMax.TabIndex = 24
        Me.txtSentLenIdealMax.Text = "8"
        Me.txtSentLenIdealMax.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblSentLenIdealTo
        '
        Me.lblSentLenIdealTo.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblSentLenIdealTo.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSentLenIdealTo.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSentLenIdealTo.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblSentLenIdealTo.Location = New System.Drawing.Point(490, 174)
        Me.lblSentLenIdealTo.Name = "lblSentLenIdealTo"
        Me.lblSentLenIdealTo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSentLenIdealTo.Size = New System.Drawing.Size(21, 17)
        Me.lblSentLenIdealTo.TabIndex = 23
        Me.lblSentLenIdealTo.Text = "{{X}} bis {{Y Wörter}}§07171§"
        Me.lblSentLenIdealTo.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblSentLenIdeal
        '
        Me.lblSentLenIdeal.AutoSize = True
        Me.lblSentLenIdeal.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblSentLenIdeal.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSentLenIdeal.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSentLenIdeal.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblSentLenIdeal.Location = New System.Drawing.Point(272, 174)
        Me.lblSentLenIdeal.Name = "lblSentLenIdeal"
        Me.lblSentLenIdeal.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSentLenIdeal.Size = New System.Drawing.Size(131, 14)
        Me.lblSentLenIdeal.TabIndex = 21
        Me.lblSentLenIdeal.Text = "Ideale Satzlänge:§07172§"
        '
        'txtSaveNSent
        '
        Me.txtSaveNSent.AcceptsReturn = True
        Me.txtSaveNSent.BackColor = System.Drawing.SystemColors.Window
        Me.txtSaveNSent.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtSaveNSent.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSaveNSent.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtSaveNSent.Location = New System.Drawing.Point(512, 193)
        Me.txtSaveNSent.MaxLength = 0
        Me.txtSaveNSent.Name = "txtSaveNSent"
        Me.txtSaveNSent.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtSaveNSent.Size = New System.Drawing.Size(33, 20)
        Me.txtSaveNSent.TabIndex = 27
        Me.txtSaveNSent.Text = "2"
        Me.txtSaveNSent.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblSavenSent
        '
        Me.lblSavenSent.AutoSize = True
        Me.lblSavenSent.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblSavenSent.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSavenSent.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSavenSent.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblSavenSent.Location = New System.Drawing.Point(272, 196)
        Me.lblSavenSent.Name = "lblSavenSent"
        Me.lblSavenSent.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSavenSent.Size = New System.Drawing.Size(256, 14)
        Me.lblSavenSent.TabIndex = 26
        Me.lblSavenSent.Text = "Sätze speichern: Zu jedem Lemma maximal§07173§"
        '
        'chkIdentical
        '
        Me.chkIdentical.AutoSize = True
        Me.chkIdentical.BackColor = System.Drawing.SystemColors.Highlight
        Me.chkIdentical.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkIdentical.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkIdentical.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.chkIdentical.Location = New System.Drawing.Point(272, 218)
        Me.chkIdentical.Name = "chkIdentical"
        Me.chkIdentical.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkIdentical.Size = New System.Drawing.Size(309, 18)
        Me.chkIdentical.TabIndex = 28
        Me.chkIdentical.Text = "Von identischen Sätze nur den ersten verwenden§07174§"
        Me.chkIdentical.UseVisualStyleBackColor = False
        '
        'chkMarkFormPos
        '
        Me.chkMarkFormPos.AutoSize = True
        Me.chkMarkFormPos.BackColor = System.Drawing.SystemColors.Highlight
        Me.chkMarkFormPos.Checked = True
        Me.chkMarkFormPos.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkMarkFormPos.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkMarkFormPos.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkMarkFormPos.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.chkMarkFormPos.Location = New System.Drawing.Point(272, 240)
        Me.chkMarkFormPos.Name = "chkMarkFormPos"
        Me.chkMarkFormPos.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkMarkFormPos.Size = New System.Drawing.Size(239, 18)
        Me.chkMarkFormPos.TabIndex = 29
        Me.chkMarkFormPos.Text = "Lemma als Lücke im Satz markieren§07175§"
        Me.chkMarkFormPos.UseVisualStyleBackColor = False
        '
        'lblLemmaSentList
        '
        Me.lblLemmaSentList.AutoSize = True
        Me.lblLemmaSentList.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblLemmaSentList.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblLemmaSentList.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLemmaSentList.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblLemmaSentList.Location = New System.Drawing.Point(272, 128)
        Me.lblLemmaSentList.Name = "lblLemmaSentList"
        Me.lblLemmaSentList.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblLemmaSentList.Size = New System.Drawing.Size(204, 16)
        Me.lblLemmaSentList.TabIndex = 9
        Me.lblLemmaSentList.Text = "Beispielsätze erstellen:§07176§"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.BackColor = System.Drawing.SystemColors.Highlight
        Me.Label6.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label6.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.Label6.Location = New System.Drawing.Point(272, 299)
        Me.Label6.Name = "Label6"
        Me.Label6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label6.Size = New System.Drawing.Size(387, 16)
        Me.Label6.TabIndex = 30
        Me.Label6.Text = "Gewichtung der Bewertungskriterien (jeweils 0-100):§07177§"
        '
        'txtWeightWordCount1
        '
        Me.txtWeightWordCount1.AcceptsReturn = True
        Me.txtWeightWordCount1.BackColor = System.Drawing.SystemColors.Window
        Me.txtWeightWordCount1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtWeightWordCount1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtWeightWordCount1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtWeightWordCount1.Location = New System.Drawing.Point(472, 340)
        Me.txtWeightWordCount1.MaxLength = 0
        Me.txtWeightWordCount1.Name = "txtWeightWordCount1"
        Me.txtWeightWordCount1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtWeightWordCount1.Size = New System.Drawing.Size(33, 20)
        Me.txtWeightWordCount1.TabIndex = 33
        Me.txtWeightWordCount1.Text = "50"
        Me.txtWeightWordCount1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtWeightWordCount2
        '
        Me.txtWeightWordCount2.AcceptsReturn = True
        Me.txtWeightWordCount2.BackColor = System.Drawing.SystemColors.Window
        Me.txtWeightWordCount2.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtWeightWordCount2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtWeightWordCount2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtWeightWordCount2.Location = New System.Drawing.Point(512, 340)
        Me.txtWeightWordCount2.MaxLength = 0
        Me.txtWeightWordCount2.Name = "txtWeightWordCount2"
        Me.txtWeightWordCount2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtWeightWordCount2.Size = New System.Drawing.Size(33, 20)
        Me.txtWeightWordCount2.TabIndex = 34
        Me.txtWeightWordCount2.Text = "80"
        Me.txtWeightWordCount2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblWeightWordCount
        '
        Me.lblWeightWordCount.AutoSize = True
        Me.lblWeightWordCount.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblWeightWordCount.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblWeightWordCount.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblWeightWordCount.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblWeightWordCount.Location = New System.Drawing.Point(272, 343)
        Me.lblWeightWordCount.Name = "lblWeightWordCount"
        Me.lblWeightWordCount.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblWeightWordCount.Size = New System.Drawing.Size(184, 14)
        Me.lblWeightWordCount.TabIndex = 32
        Me.lblWeightWordCount.Text = "Nähe zur idealen Satzlänge:§07178§"
        '
        'txtWeightLemmaCountMin1
        '
        Me.txtWeightLemmaCountMin1.AcceptsReturn = True
        Me.txtWeightLemmaCountMin1.BackColor = System.Drawing.SystemColors.Window
        Me.txtWeightLemmaCountMin1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtWeightLemmaCountMin1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtWeightLemmaCountMin1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtWeightLemmaCountMin1.Location = New System.Drawing.Point(472, 362)
        Me.txtWeightLemmaCountMin1.MaxLength = 0
        Me.txtWeightLemmaCountMin1.Name = "txtWeightLemmaCountMin1"
        Me.txtWeightLemmaCountMin1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtWeightLemmaCountMin1.Size = New System.Drawing.Size(33, 20)
        Me.txtWeightLemmaCountMin1.TabIndex = 36
        Me.txtWeightLemmaCountMin1.Text = "30"
        Me.txtWeightLemmaCountMin1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtWeightLemmaCountMin2
        '
        Me.txtWeightLemmaCountMin2.AcceptsReturn = True
        Me.txtWeightLemmaCountMin2.BackColor = System.Drawing.SystemColors.Window
        Me.txtWeightLemmaCountMin2.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtWeightLemmaCountMin2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtWeightLemmaCountMin2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtWeightLemmaCountMin2.Location = New System.Drawing.Point(512, 362)
        Me.txtWeightLemmaCountMin2.MaxLength = 0
        Me.txtWeightLemmaCountMin2.Name = "txtWeightLemmaCountMin2"
        Me.txtWeightLemmaCountMin2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtWeightLemmaCountMin2.Size = New System.Drawing.Size(33, 20)
        Me.txtWeightLemmaCountMin2.TabIndex = 37
        Me.txtWeightLemmaCountMin2.Text = "20"
        Me.txtWeightLemmaCountMin2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblWeightLemmaCountMin
        '
        Me.lblWeightLemmaCountMin.AutoSize = True
        Me.lblWeightLemmaCountMin.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblWeightLemmaCountMin.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblWeightLemmaCountMin.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblWeightLemmaCountMin.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblWeightLemmaCountMin.Location = New System.Drawing.Point(272, 365)
        Me.lblWeightLemmaCountMin.Name = "lblWeightLemmaCountMin"
        Me.lblWeightLemmaCountMin.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblWeightLemmaCountMin.Size = New System.Drawing.Size(225, 14)
        Me.lblWeightLemmaCountMin.TabIndex = 35
        Me.lblWeightLemmaCountMin.Text = "Bekanntheit des seltensten Lemmas:§07179§"
        '
        'txtWeightFormCountMin1
        '
        Me.txtWeightFormCountMin1.AcceptsReturn = True
        Me.txtWeightFormCountMin1.BackColor = System.Drawing.SystemColors.Window
        Me.txtWeightFormCountMin1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtWeightFormCountMin1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtWeightFormCountMin1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtWeightFormCountMin1.Location = New System.Drawing.Point(472, 384)
        Me.txtWeightFormCountMin1.MaxLength = 0
        Me.txtWeightFormCountMin1.Name = "txtWeightFormCountMin1"
        Me.txtWeightFormCountMin1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtWeightFormCountMin1.Size = New System.Drawing.Size(33, 20)
        Me.txtWeightFormCountMin1.TabIndex = 39
        Me.txtWeightFormCountMin1.Text = "60"
        Me.txtWeightFormCountMin1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtWeightFormCountMin2
        '
        Me.txtWeightFormCountMin2.AcceptsReturn = True
        Me.txtWeightFormCountMin2.BackColor = System.Drawing.SystemColors.Window
        Me.txtWeightFormCountMin2.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtWeightFormCountMin2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtWeightFormCountMin2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtWeightFormCountMin2.Location = New System.Drawing.Point(512, 384)
        Me.txtWeightFormCountMin2.MaxLength = 0
        Me.txtWeightFormCountMin2.Name = "txtWeightFormCountMin2"
        Me.txtWeightFormCountMin2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtWeightFormCountMin2.Size = New System.Drawing.Size(33, 20)
        Me.txtWeightFormCountMin2.TabIndex = 40
        Me.txtWeightFormCountMin2.Text = "20"
        Me.txtWeightFormCountMin2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblWeightFormCountMin
        '
        Me.lblWeightFormCountMin.AutoSize = True
        Me.lblWeightFormCountMin.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblWeightFormCountMin.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblWeightFormCountMin.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblWeightFormCountMin.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblWeightFormCountMin.Location = New System.Drawing.Point(272, 387)
        Me.lblWeightFormCountMin.Name = "lblWeightFormCountMin"
        Me.lblWeightFormCountMin.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblWeightFormCountMin.Size = New System.Drawing.Size(207, 14)
        Me.lblWeightFormCountMin.TabIndex = 38
        Me.lblWeightFormCountMin.Text = "Bekanntheit der seltensten Form:§07180§"
        '
        'txtWeightLemmaDiff1
        '
        Me.txtWeightLemmaDiff1.AcceptsReturn = True
        Me.txtWeightLemmaDiff1.BackColor = System.Drawing.SystemColors.Window
        Me.txtWeightLemmaDiff1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtWeightLemmaDiff1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtWeightLemmaDiff1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtWeightLemmaDiff1.Location = New System.Drawing.Point(472, 406)
        Me.txtWeightLemmaDiff1.MaxLength = 0
        Me.txtWeightLemmaDiff1.Name = "txtWeightLemmaDiff1"
        Me.txtWeightLemmaDiff1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtWeightLemmaDiff1.Size = New System.Drawing.Size(33, 20)
        Me.txtWeightLemmaDiff1.TabIndex = 42
        Me.txtWeightLemmaDiff1.Text = "85"
        Me.txtWeightLemmaDiff1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtWeightLemmaDiff2
        '
        Me.txtWeightLemmaDiff2.AcceptsReturn = True
        Me.txtWeightLemmaDiff2.BackColor = System.Drawing.SystemColors.Window
        Me.txtWeightLemmaDiff2.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtWeightLemmaDiff2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtWeightLemmaDiff2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtWeightLemmaDiff2.Location = New System.Drawing.Point(512, 406)
        Me.txtWeightLemmaDiff2.MaxLength = 0
        Me.txtWeightLemmaDiff2.Name = "txtWeightLemmaDiff2"
        Me.txtWeightLemmaDiff2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtWeightLemmaDiff2.Size = New System.Drawing.Size(33, 20)
        Me.txtWeightLemmaDiff2.TabIndex = 43
        Me.txtWeightLemmaDiff2.Text = "70"
        Me.txtWeightLemmaDiff2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblWeightLemmaDiff
        '
        Me.lblWeightLemmaDiff.AutoSize = True
        Me.lblWeightLemmaDiff.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblWeightLemmaDiff.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblWeightLemmaDiff.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblWeightLemmaDiff.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblWeightLemmaDiff.Location = New System.Drawing.Point(272, 409)
        Me.lblWeightLemmaDiff.Name = "lblWeightLemmaDiff"
        Me.lblWeightLemmaDiff.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblWeightLemmaDiff.Size = New System.Drawing.Size(232, 14)
        Me.lblWeightLemmaDiff.TabIndex = 41
        Me.lblWeightLemmaDiff.Text = "Durchschnittliche Lemma-Bekanntheit:§07181§"
        '
        'txtWeightFormDiff1
        '
        Me.txtWeightFormDiff1.AcceptsReturn = True
        Me.txtWeightFormDiff1.BackColor = System.Drawing.SystemColors.Window
        Me.txtWeightFormDiff1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtWeightFormDiff1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtWeightFormDiff1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtWeightFormDiff1.Location = New System.Drawing.Point(472, 428)
        Me.txtWeightFormDiff1.MaxLength = 0
        Me.txtWeightFormDiff1.Name = "txtWeightFormDiff1"
        Me.txtWeightFormDiff1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtWeightFormDiff1.Size = New System.Drawing.Size(33, 20)
        Me.txtWeightFormDiff1.TabIndex = 45
        Me.txtWeightFormDiff1.Text = "100"
        Me.txtWeightFormDiff1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtWeightFormDiff2
        '
        Me.txtWeightFormDiff2.AcceptsReturn = True
        Me.txtWeightFormDiff2.BackColor = System.Drawing.SystemColors.Window
        Me.txtWeightFormDiff2.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtWeightFormDiff2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtWeightFormDiff2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtWeightFormDiff2.Location = New System.Drawing.Point(512, 428)
        Me.txtWeightFormDiff2.MaxLength = 0
        Me.txtWeightFormDiff2.Name = "txtWeightFormDiff2"
        Me.txtWeightFormDiff2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtWeightFormDiff2.Size = New System.Drawing.Size(33, 20)
        Me.txtWeightFormDiff2.TabIndex = 46
        Me.txtWeightFormDiff2.Text = "40"
        Me.txtWeightFormDiff2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblWeightFormDiff
        '
        Me.lblWeightFormDiff.AutoSize = True
        Me.lblWeightFormDiff.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblWeightFormDiff.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblWeightFormDiff.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblWeightFormDiff.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblWeightFormDiff.Location = New System.Drawing.Point(272, 431)
        Me.lblWeightFormDiff.Name = "lblWeightFormDiff"
        Me.lblWeightFormDiff.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblWeightFormDiff.Size = New System.Drawing.Size(254, 14)
        Me.lblWeightFormDiff.TabIndex = 44
        Me.lblWeightFormDiff.Text = "Durchschnittliche Formen{{-}}-Bekanntheit:§07182§"
        '
        'txtWeightMainFormDiff1
        '
        Me.txtWeightMainFormDiff1.AcceptsReturn = True
        Me.txtWeightMainFormDiff1.BackColor = System.Drawing.SystemColors.Window
        Me.txtWeightMainFormDiff1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtWeightMainFormDiff1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtWeightMainFormDiff1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtWeightMainFormDiff1.Location = New System.Drawing.Point(472, 450)
        Me.txtWeightMainFormDiff1.MaxLength = 0
        Me.txtWeightMainFormDiff1.Name = "txtWeightMainFormDiff1"
        Me.txtWeightMainFormDiff1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtWeightMainFormDiff1.Size = New System.Drawing.Size(33, 20)
        Me.txtWeightMainFormDiff1.TabIndex = 48
        Me.txtWeightMainFormDiff1.Text = "50"
        Me.txtWeightMainFormDiff1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtWeightMainFormDiff2
        '
        Me.txtWeightMainFormDiff2.AcceptsReturn = True
        Me.txtWeightMainFormDiff2.BackColor = System.Drawing.SystemColors.Window
        Me.txtWeightMainFormDiff2.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtWeightMainFormDiff2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtWeightMainFormDiff2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtWeightMainFormDiff2.Location = New System.Drawing.Point(512, 450)
        Me.txtWeightMainFormDiff2.MaxLength = 0
        Me.txtWeightMainFormDiff2.Name = "txtWeightMainFormDiff2"
        Me.txtWeightMainFormDiff2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtWeightMainFormDiff2.Size = New System.Drawing.Size(33, 20)
        Me.txtWeightMainFormDiff2.TabIndex = 49
        Me.txtWeightMainFormDiff2.Text = "50"
        Me.txtWeightMainFormDiff2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblWeightMainFormDiff
        '
        Me.lblWeightMainFormDiff.AutoSize = True
        Me.lblWeightMainFormDiff.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblWeightMainFormDiff.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblWeightMainFormDiff.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblWeightMainFormDiff.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblWeightMainFormDiff.Location = New System.Drawing.Point(272, 453)
        Me.lblWeightMainFormDiff.Name = "lblWeightMainFormDiff"
        Me.lblWeightMainFormDiff.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblWeightMainFormDiff.Size = New System.Drawing.Size(200, 14)
        Me.lblWeightMainFormDiff.TabIndex = 47
        Me.lblWeightMainFormDiff.Text = "Bekanntheit der Hauptform(en):§07183§"
        '
        'txtWeightnMainLemma1
        '
        Me.txtWeightnMainLemma1.AcceptsReturn = True
        Me.txtWeightnMainLemma1.BackColor = System.Drawing.SystemColors.Window
        Me.txtWeightnMainLemma1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtWeightnMainLemma1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtWeightnMainLemma1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtWeightnMainLemma1.Location = New System.Drawing.Point(472, 472)
        Me.txtWeightnMainLemma1.MaxLength = 0
        Me.txtWeightnMainLemma1.Name = "txtWeightnMainLemma1"
        Me.txtWeightnMainLemma1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtWeightnMainLemma1.Size = New System.Drawing.Size(33, 20)
        Me.txtWeightnMainLemma1.TabIndex = 51
        Me.txtWeightnMainLemma1.Text = "0"
        Me.txtWeightnMainLemma1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtWeightnMainLemma2
        '
        Me.txtWeightnMainLemma2.AcceptsReturn = True
        Me.txtWeightnMainLemma2.BackColor = System.Drawing.SystemColors.Window
        Me.txtWeightnMainLemma2.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtWeightnMainLemma2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtWeightnMainLemma2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtWeightnMainLemma2.Location = New System.Drawing.Point(512, 472)
        Me.txtWeightnMainLemma2.MaxLength = 0
        Me.txtWeightnMainLemma2.Name = "txtWeightnMainLemma2"
        Me.txtWeightnMainLemma2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtWeightnMainLemma2.Size = New System.Drawing.Size(33, 20)
        Me.txtWeightnMainLemma2.TabIndex = 52
        Me.txtWeightnMainLemma2.Text = "0"
        Me.txtWeightnMainLemma2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblWeightnMainLemma
        '
        Me.lblWeightnMainLemma.AutoSize = True
        Me.lblWeightnMainLemma.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblWeightnMainLemma.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblWeightnMainLemma.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblWeightnMainLemma.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblWeightnMainLemma.Location = New System.Drawing.Point(272, 475)
        Me.lblWeightnMainLemma.Name = "lblWeightnMainLemma"
        Me.lblWeightnMainLemma.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblWeightnMainLemma.Size = New System.Drawing.Size(225, 14)
        Me.lblWeightnMainLemma.TabIndex = 50
        Me.lblWeightnMainLemma.Text = "Häufigkeit des Hauptlemmas im Satz:§07184§"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.BackColor = System.Drawing.SystemColors.Highlight
        Me.Label14.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label14.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.Label14.Location = New System.Drawing.Point(448, 321)
        Me.Label14.Name = "Label14"
        Me.Label14.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label14.Size = New System.Drawing.Size(192, 14)
        Me.Label14.TabIndex = 31
        Me.Label14.Text = "für häufige / seltene Lemmata§07185§"
        '
        'lblLemmaChoiceNum
        '
        Me.lblLemmaChoiceNum.AutoSize = True
        Me.lblLemmaChoiceNum.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblLemmaChoiceNum.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblLemmaChoiceNum.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLemmaChoiceNum.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblLemmaChoiceNum.Location = New System.Drawing.Point(568, 70)
        Me.lblLemmaChoiceNum.Name = "lblLemmaChoiceNum"
        Me.lblLemmaChoiceNum.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblLemmaChoiceNum.Size = New System.Drawing.Size(289, 14)
        Me.lblLemmaChoiceNum.TabIndex = 15
        Me.lblLemmaChoiceNum.Text = "{{Alle Lemmata mit X bis Y}} Belegen / Mio. Wörter§07186§"
        '
        'txtLemmaChoiceMin
        '
        Me.txtLemmaChoiceMin.AcceptsReturn = True
        Me.txtLemmaChoiceMin.BackColor = System.Drawing.SystemColors.Window
        Me.txtLemmaChoiceMin.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtLemmaChoiceMin.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLemmaChoiceMin.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtLemmaChoiceMin.Location = New System.Drawing.Point(440, 67)
        Me.txtLemmaChoiceMin.MaxLength = 0
        Me.txtLemmaChoiceMin.Name = "txtLemmaChoiceMin"
        Me.txtLemmaChoiceMin.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtLemmaChoiceMin.Size = New System.Drawing.Size(48, 20)
        Me.txtLemmaChoiceMin.TabIndex = 12
        Me.txtLemmaChoiceMin.Text = "100"
        Me.txtLemmaChoiceMin.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtLemmaChoiceMax
        '
        Me.txtLemmaChoiceMax.AcceptsReturn = True
        Me.txtLemmaChoiceMax.BackColor = System.Drawing.SystemColors.Window
        Me.txtLemmaChoiceMax.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtLemmaChoiceMax.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLemmaChoiceMax.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtLemmaChoiceMax.Location = New System.Drawing.Point(512, 67)
        Me.txtLemmaChoiceMax.MaxLength = 0
        Me.txtLemmaChoiceMax.Name = "txtLemmaChoiceMax"
        Me.txtLemmaChoiceMax.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtLemmaChoiceMax.Size = New System.Drawing.Size(48, 20)
        Me.txtLemmaChoiceMax.TabIndex = 14
        Me.txtLemmaChoiceMax.Text = "10000"
        Me.txtLemmaChoiceMax.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblLemmaChoiceTo
        '
        Me.lblLemmaChoiceTo.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblLemmaChoiceTo.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblLemmaChoiceTo.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLemmaChoiceTo.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblLemmaChoiceTo.Location = New System.Drawing.Point(490, 70)
        Me.lblLemmaChoiceTo.Name = "lblLemmaChoiceTo"
        Me.lblLemmaChoiceTo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblLemmaChoiceTo.Size = New System.Drawing.Size(21, 17)
        Me.lblLemmaChoiceTo.TabIndex = 13
        Me.lblLemmaChoiceTo.Text = "{{X}} bis {{Y Belege}}§07187§"
        Me.lblLemmaChoiceTo.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'optLemmaChoice
        '
        Me.optLemmaChoice.AutoSize = True
        Me.optLemmaChoice.Checked = True
        Me.optLemmaChoice.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.optLemmaChoice.Location = New System.Drawing.Point(272, 70)
        Me.optLemmaChoice.Name = "optLemmaChoice"
        Me.optLemmaChoice.Size = New System.Drawing.Size(215, 18)
        Me.optLemmaChoice.TabIndex = 11
        Me.optLemmaChoice.TabStop = True
        Me.optLemmaChoice.Text = "Alle Lemmata mit {{X Belegen}}§07188§"
        Me.optLemmaChoice.UseVisualStyleBackColor = True
        '
        'optLemmaAll
        '
        Me.optLemmaAll.AutoSize = True
        Me.optLemmaAll.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.optLemmaAll.Location = New System.Drawing.Point(272, 48)
        Me.optLemmaAll.Name = "optLemmaAll"
        Me.optLemmaAll.Size = New System.Drawing.Size(131, 18)
        Me.optLemmaAll.TabIndex = 10
        Me.optLemmaAll.Text = "Alle Lemmata§07189§"
        Me.optLemmaAll.UseVisualStyleBackColor = True
        '
        'lblTask
        '
        Me.lblTask.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblTask.AutoSize = True
        Me.lblTask.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblTask.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblTask.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTask.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblTask.Location = New System.Drawing.Point(392, 508)
        Me.lblTask.Name = "lblTask"
        Me.lblTask.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblTask.Size = New System.Drawing.Size(80, 14)
        Me.lblTask.TabIndex = 54
        Me.lblTask.Text = "Bereit.§07190§"
        '
        'timStatus
        '
        Me.timStatus.Interval = 500
        '
        'bgwEText
        '
        Me.bgwEText.WorkerReportsProgress = True
        Me.bgwEText.WorkerSupportsCancellation = True
        '
        'chkExcludeCapitals
        '
        Me.chkExcludeCapitals.AutoSize = True
        Me.chkExcludeCapitals.BackColor = System.Drawing.SystemColors.Highlight
        Me.chkExcludeCapitals.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkExcludeCapitals.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkExcludeCapitals.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.chkExcludeCapitals.Location = New System.Drawing.Point(272, 92)
        Me.chkExcludeCapitals.Name = "chkExcludeCapitals"
        Me.chkExcludeCapitals.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkExcludeCapitals.Size = New System.Drawing.Size(256, 18)
        Me.chkExcludeCapitals.TabIndex = 15
        Me.chkExcludeCapitals.Text = "Großgeschriebene Lemmata ignorieren§07191§"
        Me.chkExcludeCapitals.UseVisualStyleBackColor = False
        '
        'lblLemma
        '
        Me.lblLemma.AutoSize = True
        Me.lblLemma.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblLemma.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblLemma.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLemma.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblLemma.Location = New System.Drawing.Point(272, 24)
        Me.lblLemma.Name = "lblLemma"
        Me.lblLemma.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblLemma.Size = New System.Drawing.Size(184, 16)
        Me.lblLemma.TabIndex = 57
        Me.lblLemma.Text = "Vokabular erstellen:§07192§"
        '
        'txtExactRefLimit
        '
        Me.txtExactRefLimit.AcceptsReturn = True
        Me.txtExactRefLimit.BackColor = System.Drawing.SystemColors.Window
        Me.txtExactRefLimit.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtExactRefLimit.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtExactRefLimit.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtExactRefLimit.Location = New System.Drawing.Point(512, 259)
        Me.txtExactRefLimit.MaxLength = 0
        Me.txtExactRefLimit.Name = "txtExactRefLimit"
        Me.txtExactRefLimit.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtExactRefLimit.Size = New System.Drawing.Size(48, 20)
        Me.txtExactRefLimit.TabIndex = 59
        Me.txtExactRefLimit.Text = "100"
        Me.txtExactRefLimit.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblExactRefLimit
        '
        Me.lblExactRefLimit.AutoSize = True
        Me.lblExactRefLimit.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblExactRefLimit.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblExactRefLimit.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblExactRefLimit.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblExactRefLimit.Location = New System.Drawing.Point(272, 262)
        Me.lblExactRefLimit.Name = "lblExactRefLimit"
        Me.lblExactRefLimit.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblExactRefLimit.Size = New System.Drawing.Size(372, 14)
        Me.lblExactRefLimit.TabIndex = 58
        Me.lblExactRefLimit.Text = "Kapitelgenaue Belegstellenliste bei max. {{X Belegen / Mio. Wörter}}§07193§"
        '
        'lblExactRefLimitUnit
        '
        Me.lblExactRefLimitUnit.AutoSize = True
        Me.lblExactRefLimitUnit.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblExactRefLimitUnit.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblExactRefLimitUnit.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblExactRefLimitUnit.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblExactRefLimitUnit.Location = New System.Drawing.Point(568, 262)
        Me.lblExactRefLimitUnit.Name = "lblExactRefLimitUnit"
        Me.lblExactRefLimitUnit.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblExactRefLimitUnit.Size = New System.Drawing.Size(301, 14)
        Me.lblExactRefLimitUnit.TabIndex = 60
        Me.lblExactRefLimitUnit.Text = "{{Belegstellenliste bei max. X}} Belegen / Mio. Wörter§07194§"
        '
        'frmZEText
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.BackColor = System.Drawing.SystemColors.Highlight
        Me.ClientSize = New System.Drawing.Size(794, 540)
        Me.Controls.Add(Me.lblExactRefLimitUnit)
        Me.Controls.Add(Me.txtExactRefLimit)
        Me.Controls.Add(Me.lblExactRefLimit)
        Me.Controls.Add(Me.lblLemma)
        Me.Controls.Add(Me.chkExcludeCapitals)
        Me.Controls.Add(Me.lblLemmaChoiceNum)
        Me.Controls.Add(Me.txtLemmaChoiceMin)
        Me.Controls.Add(Me.txtLemmaChoiceMax)
        Me.Controls.Add(Me.lblLemmaChoiceTo)
        Me.Controls.Add(Me.txtSaveNSent)
        Me.Controls.Add(Me.lblSentLenIdealWords)
        Me.Controls.Add(Me.txtSentLenIdealMin)
        Me.Controls.Add(Me.txtSentLenIdealMax)
        Me.Controls.Add(Me.lblSentLenIdealTo)
        Me.Controls.Add(Me.lblSentLenWords)
        Me.Controls.Add(Me.txtSentLenMin)
        Me.Controls.Add(Me.txtSentLenMax)
        Me.Controls.Add(Me.lblSentLenTo)
        Me.Controls.Add(Me.Label14)
        Me.Controls.Add(Me.txtWeightnMainLemma1)
        Me.Controls.Add(Me.txtWeightnMainLemma2)
        Me.Controls.Add(Me.txtWeightMainFormDiff1)
        Me.Controls.Add(Me.txtWeightMainFormDiff2)
        Me.Controls.Add(Me.txtWeightFormDiff1)
        Me.Controls.Add(Me.txtWeightFormDiff2)
        Me.Controls.Add(Me.txtWeightLemmaDiff1)
        Me.Controls.Add(Me.txtWeightLemmaDiff2)
        Me.Controls.Add(Me.txtWeightFormCountMin1)
        Me.Controls.Add(Me.txtWeightFormCountMin2)
        Me.Controls.Add(Me.txtWeightLemmaCountMin1)
        Me.Controls.Add(Me.txtWeightLemmaCountMin2)
        Me.Controls.Add(Me.txtWeightWordCount1)
        Me.Controls.Add(Me.txtWeightWordCount2)
        Me.Controls.Add(Me.lblTask)
        Me.Controls.Add(Me.cmdStart)
        Me.Controls.Add(Me.optLemmaAll)
        Me.Controls.Add(Me.optLemmaChoice)
        Me.Controls.Add(Me.lblWeightnMainLemma)
        Me.Controls.Add(Me.lblWeightMainFormDiff)
        Me.Controls.Add(Me.lblWeightFormDiff)
        Me.Controls.Add(Me.lblWeightLemmaDiff)
        Me.Controls.Add(Me.lblWeightFormCountMin)
        Me.Controls.Add(Me.lblWeightLemmaCountMin)
        Me.Controls.Add(Me.lblWeightWordCount)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.lblLemmaSentList)
        Me.Controls.Add(Me.chkMarkFormPos)
        Me.Controls.Add(Me.chkIdentical)
        Me.Controls.Add(Me.lblSavenSent)
        Me.Controls.Add(Me.lblSentLenIdeal)
        Me.Controls.Add(Me.lblSentLen)
        Me.Controls.Add(Me.cmdDictSelAll)
        Me.Controls.Add(Me.cmdDictSelNone)
        Me.Controls.Add(Me.lblBook)
        Me.Controls.Add(Me.lstBook)
        Me.Controls.Add(Me.txtAuthor)
        Me.Controls.Add(Me.lblAuthor)
        Me.Controls.Add(Me.cmdChangeFolder)
        Me.Controls.Add(Me.txtFolder)
        Me.Controls.Add(Me.lblFolder)
        Me.Controls.Add(Me.cmdCancel)
        Me.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.HelpButton = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmZEText"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Public WithEvents cmdCancel As System.Windows.Forms.Button
    Public WithEvents txtFolder As System.Windows.Forms.TextBox
    Public WithEvents lblFolder As System.Windows.Forms.Label
    Public WithEvents cmdChangeFolder As System.Windows.Forms.Button
    Public WithEvents txtAuthor As System.Windows.Forms.TextBox
    Public WithEvents lblAuthor As System.Windows.Forms.Label
    Public WithEvents cmdDictSelAll As System.Windows.Forms.Button
    Public WithEvents cmdDictSelNone As System.Windows.Forms.Button
    Public WithEvents lblBook As System.Windows.Forms.Label
    Public WithEvents lstBook As System.Windows.Forms.CheckedListBox
    Public WithEvents txtSentLenMin As System.Windows.Forms.TextBox
    Public WithEvents txtSentLenMax As System.Windows.Forms.TextBox
    Public WithEvents lblSentLenTo As System.Windows.Forms.Label
    Public WithEvents lblSentLen As System.Windows.Forms.Label
    Public WithEvents lblSentLenWords As System.Windows.Forms.Label
    Public WithEvents lblSentLenIdealWords As System.Windows.Forms.Label
    Public WithEvents txtSentLenIdealMin As System.Windows.Forms.TextBox
    Public WithEvents txtSentLenIdealMax As System.Windows.Forms.TextBox
    Public WithEvents lblSentLenIdealTo As System.Windows.Forms.Label
    Public WithEvents lblSentLenIdeal As System.Windows.Forms.Label
    Public WithEvents txtSaveNSent As System.Windows.Forms.TextBox
    Public WithEvents lblSavenSent As System.Windows.Forms.Label
    Public WithEvents chkIdentical As System.Windows.Forms.CheckBox
    Public WithEvents chkMarkFormPos As System.Windows.Forms.CheckBox
    Public WithEvents lblLemmaSentList As System.Windows.Forms.Label
    Public WithEvents Label6 As System.Windows.Forms.Label
    Public WithEvents txtWeightWordCount1 As System.Windows.Forms.TextBox
    Public WithEvents txtWeightWordCount2 As System.Windows.Forms.TextBox
    Public WithEvents lblWeightWordCount As System.Windows.Forms.Label
    Public WithEvents txtWeightLemmaCountMin1 As System.Windows.Forms.TextBox
    Public WithEvents txtWeightLemmaCountMin2 As System.Windows.Forms.TextBox
    Public WithEvents lblWeightLemmaCountMin As System.Windows.Forms.Label
    Public WithEvents txtWeightFormCountMin1 As System.Windows.Forms.TextBox
    Public WithEvents txtWeightFormCountMin2 As System.Windows.Forms.TextBox
    Public WithEvents lblWeightFormCountMin As System.Windows.Forms.Label
    Public WithEvents txtWeightLemmaDiff1 As System.Windows.Forms.TextBox
    Public WithEvents txtWeightLemmaDiff2 As System.Windows.Forms.TextBox
    Public WithEvents lblWeightLemmaDiff As System.Windows.Forms.Label
    Public WithEvents txtWeightFormDiff1 As System.Windows.Forms.TextBox
    Public WithEvents txtWeightFormDiff2 As System.Windows.Forms.TextBox
    Public WithEvents lblWeightFormDiff As System.Windows.Forms.Label
    Public WithEvents txtWeightMainFormDiff1 As System.Windows.Forms.TextBox
    Public WithEvents txtWeightMainFormDiff2 As System.Windows.Forms.TextBox
    Public WithEvents lblWeightMainFormDiff As System.Windows.Forms.Label
    Public WithEvents txtWeightnMainLemma1 As System.Windows.Forms.TextBox
    Public WithEvents txtWeightnMainLemma2 As System.Windows.Forms.TextBox
    Public WithEvents lblWeightnMainLemma As System.Windows.Forms.Label
    Public WithEvents Label14 As System.Windows.Forms.Label
    Public WithEvents lblLemmaChoiceNum As System.Windows.Forms.Label
    Public WithEvents txtLemmaChoiceMin As System.Windows.Forms.TextBox
    Public WithEvents txtLemmaChoiceMax As System.Windows.Forms.TextBox
    Public WithEvents lblLemmaChoiceTo As System.Windows.Forms.Label
    Friend WithEvents optLemmaChoice As System.Windows.Forms.RadioButton
    Friend WithEvents optLemmaAll As System.Windows.Forms.RadioButton
    Public WithEvents cmdStart As System.Windows.Forms.Button
    Public WithEvents lblTask As System.Windows.Forms.Label
    Friend WithEvents timStatus As System.Windows.Forms.Timer
    Friend WithEvents bgwEText As System.ComponentModel.BackgroundWorker
    Public WithEvents chkExcludeCapitals As System.Windows.Forms.CheckBox
    Public WithEvents lblLemma As System.Windows.Forms.Label
    Public WithEvents txtExactRefLimit As System.Windows.Forms.TextBox
    Public WithEvents lblExactRefLimit As System.Windows.Forms.Label
    Public WithEvents lblExactRefLimitUnit As System.Windows.Forms.Label
End Class
