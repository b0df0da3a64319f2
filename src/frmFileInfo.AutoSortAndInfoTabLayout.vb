Partial Friend Class frmFileInfo
    Inherits System.Windows.Forms.Form

    'Hinweis: Die folgenden Prozeduren sind für den Windows Form-Designer erforderlich
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponentPart5()
        '
        'chkAutoAudAndPhoDelBracksPhr_2
        '
        Me.chkAutoAudAndPhoDelBracksPhr_2.Name = "chkAutoAudAndPhoDelBracksPhr_2"
        Me.chkAutoAudAndPhoDelBracksPhr_2.Size = New System.Drawing.Size(16, 16)
        Me.chkAutoAudAndPhoDelBracksPhr_2.TabIndex = 79
        Me.chkAutoAudAndPhoDelBracksPhr_2.UseVisualStyleBackColor = True
        '
        'chkAutoAudAndPhoDelSuffixPhr_2
        '
        Me.chkAutoAudAndPhoDelSuffixPhr_2.Location = New System.Drawing.Point(528, 265)
        Me.chkAutoAudAndPhoDelSuffixPhr_2.Name = "chkAutoAudAndPhoDelSuffixPhr_2"
        Me.chkAutoAudAndPhoDelSuffixPhr_2.Size = New System.Drawing.Size(16, 16)
        Me.chkAutoAudAndPhoDelSuffixPhr_2.TabIndex = 65
        Me.chkAutoAudAndPhoDelSuffixPhr_2.UseVisualStyleBackColor = True
        '
        'chkAutoAudAndPhoDelPrefixPhr_2
        '
        Me.chkAutoAudAndPhoDelPrefixPhr_2.Location = New System.Drawing.Point(528, 243)
        Me.chkAutoAudAndPhoDelPrefixPhr_2.Name = "chkAutoAudAndPhoDelPrefixPhr_2"
        Me.chkAutoAudAndPhoDelPrefixPhr_2.Size = New System.Drawing.Size(16, 16)
        Me.chkAutoAudAndPhoDelPrefixPhr_2.TabIndex = 58
        Me.chkAutoAudAndPhoDelPrefixPhr_2.UseVisualStyleBackColor = True
        '
        'chkAutoRigAndPuzDelStylesPhr_2
        '
        Me.chkAutoRigAndPuzDelStylesPhr_2.Location = New System.Drawing.Point(528, 159)
        Me.chkAutoRigAndPuzDelStylesPhr_2.Name = "chkAutoRigAndPuzDelStylesPhr_2"
        Me.chkAutoRigAndPuzDelStylesPhr_2.Size = New System.Drawing.Size(16, 16)
        Me.chkAutoRigAndPuzDelStylesPhr_2.TabIndex = 41
        Me.chkAutoRigAndPuzDelStylesPhr_2.UseVisualStyleBackColor = True
        '
        'chkAutoRigAndPuzDelBracksPhr_2
        '
        Me.chkAutoRigAndPuzDelBracksPhr_2.Location = New System.Drawing.Point(528, 137)
        Me.chkAutoRigAndPuzDelBracksPhr_2.Name = "chkAutoRigAndPuzDelBracksPhr_2"
        Me.chkAutoRigAndPuzDelBracksPhr_2.Size = New System.Drawing.Size(16, 16)
        Me.chkAutoRigAndPuzDelBracksPhr_2.TabIndex = 34
        Me.chkAutoRigAndPuzDelBracksPhr_2.UseVisualStyleBackColor = True
        '
        'chkAutoRigAndPuzDelSuffixPhr_2
        '
        Me.chkAutoRigAndPuzDelSuffixPhr_2.Location = New System.Drawing.Point(528, 93)
        Me.chkAutoRigAndPuzDelSuffixPhr_2.Name = "chkAutoRigAndPuzDelSuffixPhr_2"
        Me.chkAutoRigAndPuzDelSuffixPhr_2.Size = New System.Drawing.Size(16, 16)
        Me.chkAutoRigAndPuzDelSuffixPhr_2.TabIndex = 20
        Me.chkAutoRigAndPuzDelSuffixPhr_2.UseVisualStyleBackColor = True
        '
        'chkAutoRigAndPuzDelPrefixPhr_2
        '
        Me.chkAutoRigAndPuzDelPrefixPhr_2.Location = New System.Drawing.Point(528, 71)
        Me.chkAutoRigAndPuzDelPrefixPhr_2.Name = "chkAutoRigAndPuzDelPrefixPhr_2"
        Me.chkAutoRigAndPuzDelPrefixPhr_2.Size = New System.Drawing.Size(16, 16)
        Me.chkAutoRigAndPuzDelPrefixPhr_2.TabIndex = 13
        Me.chkAutoRigAndPuzDelPrefixPhr_2.UseVisualStyleBackColor = True
        '
        'chkAutoAudAndPhoDelStylesWrd_2
        '
        Me.chkAutoAudAndPhoDelStylesWrd_2.Location = New System.Drawing.Point(512, 331)
        Me.chkAutoAudAndPhoDelStylesWrd_2.Name = "chkAutoAudAndPhoDelStylesWrd_2"
        Me.chkAutoAudAndPhoDelStylesWrd_2.Size = New System.Drawing.Size(16, 16)
        Me.chkAutoAudAndPhoDelStylesWrd_2.TabIndex = 85
        Me.chkAutoAudAndPhoDelStylesWrd_2.UseVisualStyleBackColor = True
        '
        'chkAutoAudAndPhoDelBracksWrd_2
        '
        Me.chkAutoAudAndPhoDelBracksWrd_2.Location = New System.Drawing.Point(512, 309)
        Me.chkAutoAudAndPhoDelBracksWrd_2.Name = "chkAutoAudAndPhoDelBracksWrd_2"
        Me.chkAutoAudAndPhoDelBracksWrd_2.Size = New System.Drawing.Size(16, 16)
        Me.chkAutoAudAndPhoDelBracksWrd_2.TabIndex = 78
        Me.chkAutoAudAndPhoDelBracksWrd_2.UseVisualStyleBackColor = True
        '
        'chkAutoAudAndPhoDelSuffixWrd_2
        '
        Me.chkAutoAudAndPhoDelSuffixWrd_2.Location = New System.Drawing.Point(512, 265)
        Me.chkAutoAudAndPhoDelSuffixWrd_2.Name = "chkAutoAudAndPhoDelSuffixWrd_2"
        Me.chkAutoAudAndPhoDelSuffixWrd_2.Size = New System.Drawing.Size(16, 16)
        Me.chkAutoAudAndPhoDelSuffixWrd_2.TabIndex = 64
        Me.chkAutoAudAndPhoDelSuffixWrd_2.UseVisualStyleBackColor = True
        '
        'chkAutoAudAndPhoDelPrefixWrd_2
        '
        Me.chkAutoAudAndPhoDelPrefixWrd_2.Location = New System.Drawing.Point(512, 243)
        Me.chkAutoAudAndPhoDelPrefixWrd_2.Name = "chkAutoAudAndPhoDelPrefixWrd_2"
        Me.chkAutoAudAndPhoDelPrefixWrd_2.Size = New System.Drawing.Size(16, 16)
        Me.chkAutoAudAndPhoDelPrefixWrd_2.TabIndex = 57
        Me.chkAutoAudAndPhoDelPrefixWrd_2.UseVisualStyleBackColor = True
        '
        'chkAutoRigAndPuzDelStylesWrd_2
        '
        Me.chkAutoRigAndPuzDelStylesWrd_2.Location = New System.Drawing.Point(512, 159)
        Me.chkAutoRigAndPuzDelStylesWrd_2.Name = "chkAutoRigAndPuzDelStylesWrd_2"
        Me.chkAutoRigAndPuzDelStylesWrd_2.Size = New System.Drawing.Size(16, 16)
        Me.chkAutoRigAndPuzDelStylesWrd_2.TabIndex = 40
        Me.chkAutoRigAndPuzDelStylesWrd_2.UseVisualStyleBackColor = True
        '
        'chkAutoRigAndPuzDelBracksWrd_2
        '
        Me.chkAutoRigAndPuzDelBracksWrd_2.Location = New System.Drawing.Point(512, 137)
        Me.chkAutoRigAndPuzDelBracksWrd_2.Name = "chkAutoRigAndPuzDelBracksWrd_2"
        Me.chkAutoRigAndPuzDelBracksWrd_2.Size = New System.Drawing.Size(16, 16)
        Me.chkAutoRigAndPuzDelBracksWrd_2.TabIndex = 33
        Me.chkAutoRigAndPuzDelBracksWrd_2.UseVisualStyleBackColor = True
        '
        'chkAutoRigAndPuzDelSuffixWrd_2
        '
        Me.chkAutoRigAndPuzDelSuffixWrd_2.Location = New System.Drawing.Point(512, 93)
        Me.chkAutoRigAndPuzDelSuffixWrd_2.Name = "chkAutoRigAndPuzDelSuffixWrd_2"
        Me.chkAutoRigAndPuzDelSuffixWrd_2.Size = New System.Drawing.Size(16, 16)
        Me.chkAutoRigAndPuzDelSuffixWrd_2.TabIndex = 19
        Me.chkAutoRigAndPuzDelSuffixWrd_2.UseVisualStyleBackColor = True
        '
        'chkAutoRigAndPuzDelPrefixWrd_2
        '
        Me.chkAutoRigAndPuzDelPrefixWrd_2.Location = New System.Drawing.Point(512, 71)
        Me.chkAutoRigAndPuzDelPrefixWrd_2.Name = "chkAutoRigAndPuzDelPrefixWrd_2"
        Me.chkAutoRigAndPuzDelPrefixWrd_2.Size = New System.Drawing.Size(16, 16)
        Me.chkAutoRigAndPuzDelPrefixWrd_2.TabIndex = 12
        Me.chkAutoRigAndPuzDelPrefixWrd_2.UseVisualStyleBackColor = True
        '
        'txtAutoAudAndPhoDelStyles_1
        '
        Me.txtAutoAudAndPhoDelStyles_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtAutoAudAndPhoDelStyles_1.Location = New System.Drawing.Point(328, 329)
        Me.txtAutoAudAndPhoDelStyles_1.Name = "txtAutoAudAndPhoDelStyles_1"
        Me.txtAutoAudAndPhoDelStyles_1.ReadOnly = True
        Me.txtAutoAudAndPhoDelStyles_1.Size = New System.Drawing.Size(168, 20)
        Me.txtAutoAudAndPhoDelStyles_1.TabIndex = 84
        '
        'txtAutoAudAndPhoDelBracks_1
        '
        Me.txtAutoAudAndPhoDelBracks_1.Location = New System.Drawing.Point(328, 307)
        Me.txtAutoAudAndPhoDelBracks_1.Name = "txtAutoAudAndPhoDelBracks_1"
        Me.txtAutoAudAndPhoDelBracks_1.Size = New System.Drawing.Size(168, 20)
        Me.txtAutoAudAndPhoDelBracks_1.TabIndex = 77
        '
        'txtAutoAudAndPhoDelSuffix_1
        '
        Me.txtAutoAudAndPhoDelSuffix_1.Location = New System.Drawing.Point(328, 263)
        Me.txtAutoAudAndPhoDelSuffix_1.Name = "txtAutoAudAndPhoDelSuffix_1"
        Me.txtAutoAudAndPhoDelSuffix_1.Size = New System.Drawing.Size(168, 20)
        Me.txtAutoAudAndPhoDelSuffix_1.TabIndex = 63
        '
        'txtAutoAudAndPhoDelPrefix_1
        '
        Me.txtAutoAudAndPhoDelPrefix_1.Location = New System.Drawing.Point(328, 241)
        Me.txtAutoAudAndPhoDelPrefix_1.Name = "txtAutoAudAndPhoDelPrefix_1"
        Me.txtAutoAudAndPhoDelPrefix_1.Size = New System.Drawing.Size(168, 20)
        Me.txtAutoAudAndPhoDelPrefix_1.TabIndex = 56
        '
        'txtAutoRigAndPuzDelStyles_1
        '
        Me.txtAutoRigAndPuzDelStyles_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtAutoRigAndPuzDelStyles_1.Location = New System.Drawing.Point(328, 157)
        Me.txtAutoRigAndPuzDelStyles_1.Name = "txtAutoRigAndPuzDelStyles_1"
        Me.txtAutoRigAndPuzDelStyles_1.ReadOnly = True
        Me.txtAutoRigAndPuzDelStyles_1.Size = New System.Drawing.Size(168, 20)
        Me.txtAutoRigAndPuzDelStyles_1.TabIndex = 39
        '
        'txtAutoRigAndPuzDelBracks_1
        '
        Me.txtAutoRigAndPuzDelBracks_1.Location = New System.Drawing.Point(328, 135)
        Me.txtAutoRigAndPuzDelBracks_1.Name = "txtAutoRigAndPuzDelBracks_1"
        Me.txtAutoRigAndPuzDelBracks_1.Size = New System.Drawing.Size(168, 20)
        Me.txtAutoRigAndPuzDelBracks_1.TabIndex = 32
        '
        'txtAutoRigAndPuzDelSuffix_1
        '
        Me.txtAutoRigAndPuzDelSuffix_1.Location = New System.Drawing.Point(328, 91)
        Me.txtAutoRigAndPuzDelSuffix_1.Name = "txtAutoRigAndPuzDelSuffix_1"
        Me.txtAutoRigAndPuzDelSuffix_1.Size = New System.Drawing.Size(168, 20)
        Me.txtAutoRigAndPuzDelSuffix_1.TabIndex = 18
        '
        'txtAutoRigAndPuzDelPrefix_1
        '
        Me.txtAutoRigAndPuzDelPrefix_1.Location = New System.Drawing.Point(328, 69)
        Me.txtAutoRigAndPuzDelPrefix_1.Name = "txtAutoRigAndPuzDelPrefix_1"
        Me.txtAutoRigAndPuzDelPrefix_1.Size = New System.Drawing.Size(168, 20)
        Me.txtAutoRigAndPuzDelPrefix_1.TabIndex = 11
        '
        'lblAutoAudAndPhoLang1
        '
        Me.lblAutoAudAndPhoLang1.AutoSize = True
        Me.lblAutoAudAndPhoLang1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAutoAudAndPhoLang1.Location = New System.Drawing.Point(328, 220)
        Me.lblAutoAudAndPhoLang1.Name = "lblAutoAudAndPhoLang1"
        Me.lblAutoAudAndPhoLang1.Size = New System.Drawing.Size(103, 14)
        Me.lblAutoAudAndPhoLang1.TabIndex = 49
        Me.lblAutoAudAndPhoLang1.Text = "Sprache 1§01333§"
        '
        'lblAutoRigAndPuzLang1
        '
        Me.lblAutoRigAndPuzLang1.AutoSize = True
        Me.lblAutoRigAndPuzLang1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAutoRigAndPuzLang1.Location = New System.Drawing.Point(328, 48)
        Me.lblAutoRigAndPuzLang1.Name = "lblAutoRigAndPuzLang1"
        Me.lblAutoRigAndPuzLang1.Size = New System.Drawing.Size(103, 14)
        Me.lblAutoRigAndPuzLang1.TabIndex = 4
        Me.lblAutoRigAndPuzLang1.Text = "Sprache 1§01335§"
        '
        'chkAutoAudAndPhoDelStylesPhr_1
        '
        Me.chkAutoAudAndPhoDelStylesPhr_1.Location = New System.Drawing.Point(312, 331)
        Me.chkAutoAudAndPhoDelStylesPhr_1.Name = "chkAutoAudAndPhoDelStylesPhr_1"
        Me.chkAutoAudAndPhoDelStylesPhr_1.Size = New System.Drawing.Size(16, 16)
        Me.chkAutoAudAndPhoDelStylesPhr_1.TabIndex = 83
        Me.chkAutoAudAndPhoDelStylesPhr_1.UseVisualStyleBackColor = True
        '
        'chkAutoAudAndPhoDelBracksPhr_1
        '
        Me.chkAutoAudAndPhoDelBracksPhr_1.Location = New System.Drawing.Point(312, 309)
        Me.chkAutoAudAndPhoDelBracksPhr_1.Name = "chkAutoAudAndPhoDelBracksPhr_1"
        Me.chkAutoAudAndPhoDelBracksPhr_1.Size = New System.Drawing.Size(16, 16)
        Me.chkAutoAudAndPhoDelBracksPhr_1.TabIndex = 76
        Me.chkAutoAudAndPhoDelBracksPhr_1.UseVisualStyleBackColor = True
        '
        'chkAutoAudAndPhoDelSuffixPhr_1
        '
        Me.chkAutoAudAndPhoDelSuffixPhr_1.Location = New System.Drawing.Point(312, 265)
        Me.chkAutoAudAndPhoDelSuffixPhr_1.Name = "chkAutoAudAndPhoDelSuffixPhr_1"
        Me.chkAutoAudAndPhoDelSuffixPhr_1.Size = New System.Drawing.Size(16, 16)
        Me.chkAutoAudAndPhoDelSuffixPhr_1.TabIndex = 62
        Me.chkAutoAudAndPhoDelSuffixPhr_1.UseVisualStyleBackColor = True
        '
        'chkAutoAudAndPhoDelPrefixPhr_1
        '
        Me.chkAutoAudAndPhoDelPrefixPhr_1.Location = New System.Drawing.Point(312, 243)
        Me.chkAutoAudAndPhoDelPrefixPhr_1.Name = "chkAutoAudAndPhoDelPrefixPhr_1"
        Me.chkAutoAudAndPhoDelPrefixPhr_1.Size = New System.Drawing.Size(16, 16)
        Me.chkAutoAudAndPhoDelPrefixPhr_1.TabIndex = 55
        Me.chkAutoAudAndPhoDelPrefixPhr_1.UseVisualStyleBackColor = True
        '
        'chkAutoRigAndPuzDelStylesPhr_1
        '
        Me.chkAutoRigAndPuzDelStylesPhr_1.Location = New System.Drawing.Point(312, 159)
        Me.chkAutoRigAndPuzDelStylesPhr_1.Name = "chkAutoRigAndPuzDelStylesPhr_1"
        Me.chkAutoRigAndPuzDelStylesPhr_1.Size = New System.Drawing.Size(16, 16)
        Me.chkAutoRigAndPuzDelStylesPhr_1.TabIndex = 38
        Me.chkAutoRigAndPuzDelStylesPhr_1.UseVisualStyleBackColor = True
        '
        'chkAutoRigAndPuzDelBracksPhr_1
        '
        Me.chkAutoRigAndPuzDelBracksPhr_1.Location = New System.Drawing.Point(312, 137)
        Me.chkAutoRigAndPuzDelBracksPhr_1.Name = "chkAutoRigAndPuzDelBracksPhr_1"
        Me.chkAutoRigAndPuzDelBracksPhr_1.Size = New System.Drawing.Size(16, 16)
        Me.chkAutoRigAndPuzDelBracksPhr_1.TabIndex = 31
        Me.chkAutoRigAndPuzDelBracksPhr_1.UseVisualStyleBackColor = True
        '
        'chkAutoRigAndPuzDelSuffixPhr_1
        '
        Me.chkAutoRigAndPuzDelSuffixPhr_1.Location = New System.Drawing.Point(312, 93)
        Me.chkAutoRigAndPuzDelSuffixPhr_1.Name = "chkAutoRigAndPuzDelSuffixPhr_1"
        Me.chkAutoRigAndPuzDelSuffixPhr_1.Size = New System.Drawing.Size(16, 16)
        Me.chkAutoRigAndPuzDelSuffixPhr_1.TabIndex = 17
        Me.chkAutoRigAndPuzDelSuffixPhr_1.UseVisualStyleBackColor = True
        '
        'chkAutoRigAndPuzDelPrefixPhr_1
        '
        Me.chkAutoRigAndPuzDelPrefixPhr_1.Location = New System.Drawing.Point(312, 71)
        Me.chkAutoRigAndPuzDelPrefixPhr_1.Name = "chkAutoRigAndPuzDelPrefixPhr_1"
        Me.chkAutoRigAndPuzDelPrefixPhr_1.Size = New System.Drawing.Size(16, 16)
        Me.chkAutoRigAndPuzDelPrefixPhr_1.TabIndex = 10
        Me.chkAutoRigAndPuzDelPrefixPhr_1.UseVisualStyleBackColor = True
        '
        'chkAutoAudAndPhoDelStylesWrd_1
        '
        Me.chkAutoAudAndPhoDelStylesWrd_1.Location = New System.Drawing.Point(296, 331)
        Me.chkAutoAudAndPhoDelStylesWrd_1.Name = "chkAutoAudAndPhoDelStylesWrd_1"
        Me.chkAutoAudAndPhoDelStylesWrd_1.Size = New System.Drawing.Size(16, 16)
        Me.chkAutoAudAndPhoDelStylesWrd_1.TabIndex = 82
        Me.chkAutoAudAndPhoDelStylesWrd_1.UseVisualStyleBackColor = True
        '
        'chkAutoAudAndPhoDelBracksWrd_1
        '
        Me.chkAutoAudAndPhoDelBracksWrd_1.Location = New System.Drawing.Point(296, 309)
        Me.chkAutoAudAndPhoDelBracksWrd_1.Name = "chkAutoAudAndPhoDelBracksWrd_1"
        Me.chkAutoAudAndPhoDelBracksWrd_1.Size = New System.Drawing.Size(16, 16)
        Me.chkAutoAudAndPhoDelBracksWrd_1.TabIndex = 75
        Me.chkAutoAudAndPhoDelBracksWrd_1.UseVisualStyleBackColor = True
        '
        'chkAutoAudAndPhoDelSuffixWrd_1
        '
        Me.chkAutoAudAndPhoDelSuffixWrd_1.Location = New System.Drawing.Point(296, 265)
        Me.chkAutoAudAndPhoDelSuffixWrd_1.Name = "chkAutoAudAndPhoDelSuffixWrd_1"
        Me.chkAutoAudAndPhoDelSuffixWrd_1.Size = New System.Drawing.Size(16, 16)
        Me.chkAutoAudAndPhoDelSuffixWrd_1.TabIndex = 61
        Me.chkAutoAudAndPhoDelSuffixWrd_1.UseVisualStyleBackColor = True
        '
        'chkAutoAudAndPhoDelPrefixWrd_1
        '
        Me.chkAutoAudAndPhoDelPrefixWrd_1.Location = New System.Drawing.Point(296, 243)
        Me.chkAutoAudAndPhoDelPrefixWrd_1.Name = "chkAutoAudAndPhoDelPrefixWrd_1"
        Me.chkAutoAudAndPhoDelPrefixWrd_1.Size = New System.Drawing.Size(16, 16)
        Me.chkAutoAudAndPhoDelPrefixWrd_1.TabIndex = 54
        Me.chkAutoAudAndPhoDelPrefixWrd_1.UseVisualStyleBackColor = True
        '
        'chkAutoRigAndPuzDelStylesWrd_1
        '
        Me.chkAutoRigAndPuzDelStylesWrd_1.Location = New System.Drawing.Point(296, 159)
        Me.chkAutoRigAndPuzDelStylesWrd_1.Name = "chkAutoRigAndPuzDelStylesWrd_1"
        Me.chkAutoRigAndPuzDelStylesWrd_1.Size = New System.Drawing.Size(16, 16)
        Me.chkAutoRigAndPuzDelStylesWrd_1.TabIndex = 37
        Me.chkAutoRigAndPuzDelStylesWrd_1.UseVisualStyleBackColor = True
        '
        'chkAutoRigAndPuzDelBracksWrd_1
        '
        Me.chkAutoRigAndPuzDelBracksWrd_1.Location = New System.Drawing.Point(296, 137)
        Me.chkAutoRigAndPuzDelBracksWrd_1.Name = "chkAutoRigAndPuzDelBracksWrd_1"
        Me.chkAutoRigAndPuzDelBracksWrd_1.Size = New System.Drawing.Size(16, 16)
        Me.chkAutoRigAndPuzDelBracksWrd_1.TabIndex = 30
        Me.chkAutoRigAndPuzDelBracksWrd_1.UseVisualStyleBackColor = True
        '
        'chkAutoRigAndPuzDelSuffixWrd_1
        '
        Me.chkAutoRigAndPuzDelSuffixWrd_1.Location = New System.Drawing.Point(296, 93)
        Me.chkAutoRigAndPuzDelSuffixWrd_1.Name = "chkAutoRigAndPuzDelSuffixWrd_1"
        Me.chkAutoRigAndPuzDelSuffixWrd_1.Size = New System.Drawing.Size(16, 16)
        Me.chkAutoRigAndPuzDelSuffixWrd_1.TabIndex = 16
        Me.chkAutoRigAndPuzDelSuffixWrd_1.UseVisualStyleBackColor = True
        '
        'chkAutoRigAndPuzDelPrefixWrd_1
        '
        Me.chkAutoRigAndPuzDelPrefixWrd_1.Location = New System.Drawing.Point(296, 71)
        Me.chkAutoRigAndPuzDelPrefixWrd_1.Name = "chkAutoRigAndPuzDelPrefixWrd_1"
        Me.chkAutoRigAndPuzDelPrefixWrd_1.Size = New System.Drawing.Size(16, 16)
        Me.chkAutoRigAndPuzDelPrefixWrd_1.TabIndex = 9
        Me.chkAutoRigAndPuzDelPrefixWrd_1.UseVisualStyleBackColor = True
        '
        'lblAutoTextInfo
        '
        Me.lblAutoTextInfo.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.lblAutoTextInfo.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAutoTextInfo.Location = New System.Drawing.Point(16, 361)
        Me.lblAutoTextInfo.Name = "lblAutoTextInfo"
        Me.lblAutoTextInfo.Size = New System.Drawing.Size(712, 51)
        Me.lblAutoTextInfo.TabIndex = 88
        Me.lblAutoTextInfo.Text = "#"
        '
        'lblAuto
        '
        Me.lblAuto.AutoSize = True
        Me.lblAuto.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
        Me.lblAuto.Location = New System.Drawing.Point(16, 16)
        Me.lblAuto.Name = "lblAuto"
        Me.lblAuto.Size = New System.Drawing.Size(251, 16)
        Me.lblAuto.TabIndex = 0
        Me.lblAuto.Text = "Automatisches Erstellen von ...§01336§"
        '
        'lblAutoAudAndPhoDelStyles
        '
        Me.lblAutoAudAndPhoDelStyles.AutoSize = True
        Me.lblAutoAudAndPhoDelStyles.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAutoAudAndPhoDelStyles.Location = New System.Drawing.Point(24, 332)
        Me.lblAutoAudAndPhoDelStyles.Name = "lblAutoAudAndPhoDelStyles"
        Me.lblAutoAudAndPhoDelStyles.Size = New System.Drawing.Size(258, 14)
        Me.lblAutoAudAndPhoDelStyles.TabIndex = 81
        Me.lblAutoAudAndPhoDelStyles.Text = "* durch Entfernen ausgewählter Schriftstile§01337§"
        '
        'lblAutoAudAndPhoDelBracks
        '
        Me.lblAutoAudAndPhoDelBracks.AutoSize = True
        Me.lblAutoAudAndPhoDelBracks.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAutoAudAndPhoDelBracks.Location = New System.Drawing.Point(24, 310)
        Me.lblAutoAudAndPhoDelBracks.Name = "lblAutoAudAndPhoDelBracks"
        Me.lblAutoAudAndPhoDelBracks.Size = New System.Drawing.Size(236, 14)
        Me.lblAutoAudAndPhoDelBracks.TabIndex = 74
        Me.lblAutoAudAndPhoDelBracks.Text = "* durch Entfernen von Klammerinhalten§01338§"
        '
        'lblAutoAudAndPhoDelSuffix
        '
        Me.lblAutoAudAndPhoDelSuffix.AutoSize = True
        Me.lblAutoAudAndPhoDelSuffix.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAutoAudAndPhoDelSuffix.Location = New System.Drawing.Point(24, 266)
        Me.lblAutoAudAndPhoDelSuffix.Name = "lblAutoAudAndPhoDelSuffix"
        Me.lblAutoAudAndPhoDelSuffix.Size = New System.Drawing.Size(199, 14)
        Me.lblAutoAudAndPhoDelSuffix.TabIndex = 60
        Me.lblAutoAudAndPhoDelSuffix.Text = "* durch Entfernen von Suffixen§01339§"
        '
        'lblAutoAudAndPhoDelPrefix
        '
        Me.lblAutoAudAndPhoDelPrefix.AutoSize = True
        Me.lblAutoAudAndPhoDelPrefix.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAutoAudAndPhoDelPrefix.Location = New System.Drawing.Point(24, 244)
        Me.lblAutoAudAndPhoDelPrefix.Name = "lblAutoAudAndPhoDelPrefix"
        Me.lblAutoAudAndPhoDelPrefix.Size = New System.Drawing.Size(198, 14)
        Me.lblAutoAudAndPhoDelPrefix.TabIndex = 53
        Me.lblAutoAudAndPhoDelPrefix.Text = "* durch Entfernen von Präfixen§01340§"
        '
        'lblAutoRigAndPuzDelStyles
        '
        Me.lblAutoRigAndPuzDelStyles.AutoSize = True
        Me.lblAutoRigAndPuzDelStyles.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAutoRigAndPuzDelStyles.Location = New System.Drawing.Point(24, 160)
        Me.lblAutoRigAndPuzDelStyles.Name = "lblAutoRigAndPuzDelStyles"
        Me.lblAutoRigAndPuzDelStyles.Size = New System.Drawing.Size(258, 14)
        Me.lblAutoRigAndPuzDelStyles.TabIndex = 36
        Me.lblAutoRigAndPuzDelStyles.Text = "* durch Entfernen ausgewählter Schriftstile§01341§"
        '
        'lblAutoRigAndPuzDelBracks
        '
        Me.lblAutoRigAndPuzDelBracks.AutoSize = True
        Me.lblAutoRigAndPuzDelBracks.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAutoRigAndPuzDelBracks.Location = New System.Drawing.Point(24, 138)
        Me.lblAutoRigAndPuzDelBracks.Name = "lblAutoRigAndPuzDelBracks"
        Me.lblAutoRigAndPuzDelBracks.Size = New System.Drawing.Size(236, 14)
        Me.lblAutoRigAndPuzDelBracks.TabIndex = 29
        Me.lblAutoRigAndPuzDelBracks.Text = "* durch Entfernen von Klammerinhalten§01342§"
        '
        'lblAutoRigAndPuzDelSuffix
        '
        Me.lblAutoRigAndPuzDelSuffix.AutoSize = True
        Me.lblAutoRigAndPuzDelSuffix.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAutoRigAndPuzDelSuffix.Location = New System.Drawing.Point(24, 94)
        Me.lblAutoRigAndPuzDelSuffix.Name = "lblAutoRigAndPuzDelSuffix"
        Me.lblAutoRigAndPuzDelSuffix.Size = New System.Drawing.Size(199, 14)
        Me.lblAutoRigAndPuzDelSuffix.TabIndex = 15
        Me.lblAutoRigAndPuzDelSuffix.Text = "* durch Entfernen von Suffixen§01343§"
        '
        'lblAutoRigAndPuzDelPrefix
        '
        Me.lblAutoRigAndPuzDelPrefix.AutoSize = True
        Me.lblAutoRigAndPuzDelPrefix.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAutoRigAndPuzDelPrefix.Location = New System.Drawing.Point(24, 72)
        Me.lblAutoRigAndPuzDelPrefix.Name = "lblAutoRigAndPuzDelPrefix"
        Me.lblAutoRigAndPuzDelPrefix.Size = New System.Drawing.Size(198, 14)
        Me.lblAutoRigAndPuzDelPrefix.TabIndex = 8
        Me.lblAutoRigAndPuzDelPrefix.Text = "* durch Entfernen von Präfixen§01344§"
        '
        'lblAutoAudAndPho
        '
        Me.lblAutoAudAndPho.AutoSize = True
        Me.lblAutoAudAndPho.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAutoAudAndPho.Location = New System.Drawing.Point(16, 220)
        Me.lblAutoAudAndPho.Name = "lblAutoAudAndPho"
        Me.lblAutoAudAndPho.Size = New System.Drawing.Size(264, 14)
        Me.lblAutoAudAndPho.TabIndex = 46
        Me.lblAutoAudAndPho.Text = "Vertonungstexten und Transkriptionen§01345§"
        '
        'lblAutoRigAndPuz
        '
        Me.lblAutoRigAndPuz.AutoSize = True
        Me.lblAutoRigAndPuz.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAutoRigAndPuz.Location = New System.Drawing.Point(16, 48)
        Me.lblAutoRigAndPuz.Name = "lblAutoRigAndPuz"
        Me.lblAutoRigAndPuz.Size = New System.Drawing.Size(307, 14)
        Me.lblAutoRigAndPuz.TabIndex = 1
        Me.lblAutoRigAndPuz.Text = "Richtigen Alternativen und Rätsel-Einträgen{{-}}§01346§"
        '
        'tpgSort
        '
        Me.tpgSort.BackColor = System.Drawing.SystemColors.Highlight
        Me.tpgSort.Controls.Add(Me.cboChapter_1)
        Me.tpgSort.Controls.Add(Me.cboChapter_0)
        Me.tpgSort.Controls.Add(Me.cboChapter_3)
        Me.tpgSort.Controls.Add(Me.cboChapter_2)
        Me.tpgSort.Controls.Add(Me.lblSetSortCapt)
        Me.tpgSort.Controls.Add(Me.lblSortCapt)
        Me.tpgSort.Controls.Add(Me.pnlIndex)
        Me.tpgSort.Controls.Add(Me.lblSetSortTutCapt)
        Me.tpgSort.Controls.Add(Me.lblChapterCapt)
        Me.tpgSort.Controls.Add(Me.lblSetSortTut)
        Me.tpgSort.Controls.Add(Me.lblSetSort)
        Me.tpgSort.Controls.Add(Me.lblFilterSort)
        Me.tpgSort.Controls.Add(Me.cmdSortTut)
        Me.tpgSort.Controls.Add(Me.cmdSort)
        Me.tpgSort.Controls.Add(Me.cboFilterSort)
        Me.tpgSort.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.tpgSort.Location = New System.Drawing.Point(4, 22)
        Me.tpgSort.Name = "tpgSort"
        Me.tpgSort.Size = New System.Drawing.Size(736, 414)
        Me.tpgSort.TabIndex = 4
        Me.tpgSort.Text = "Sortierung§01347§"
        Me.tpgSort.UseVisualStyleBackColor = True
        '
        'cboChapter_1
        '
        Me.cboChapter_1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboChapter_1.BackColor = System.Drawing.SystemColors.Window
        Me.cboChapter_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboChapter_1.DropDownHeight = 240
        Me.cboChapter_1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboChapter_1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboChapter_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboChapter_1.FormattingEnabled = True
        Me.cboChapter_1.IntegralHeight = False
        Me.cboChapter_1.Location = New System.Drawing.Point(360, 52)
        Me.cboChapter_1.Name = "cboChapter_1"
        Me.cboChapter_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboChapter_1.Size = New System.Drawing.Size(112, 22)
        Me.cboChapter_1.TabIndex = 3
        '
        'cboChapter_0
        '
        Me.cboChapter_0.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboChapter_0.BackColor = System.Drawing.SystemColors.Window
        Me.cboChapter_0.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboChapter_0.DropDownHeight = 240
        Me.cboChapter_0.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboChapter_0.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboChapter_0.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboChapter_0.FormattingEnabled = True
        Me.cboChapter_0.IntegralHeight = False
        Me.cboChapter_0.Location = New System.Drawing.Point(240, 52)
        Me.cboChapter_0.Name = "cboChapter_0"
        Me.cboChapter_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboChapter_0.Size = New System.Drawing.Size(112, 22)
        Me.cboChapter_0.TabIndex = 2
        '
        'cboChapter_3
        '
        Me.cboChapter_3.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboChapter_3.BackColor = System.Drawing.SystemColors.Window
        Me.cboChapter_3.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboChapter_3.DropDownHeight = 240
        Me.cboChapter_3.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboChapter_3.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboChapter_3.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboChapter_3.FormattingEnabled = True
        Me.cboChapter_3.IntegralHeight = False
        Me.cboChapter_3.Location = New System.Drawing.Point(600, 52)
        Me.cboChapter_3.Name = "cboChapter_3"
        Me.cboChapter_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboChapter_3.Size = New System.Drawing.Size(112, 22)
        Me.cboChapter_3.TabIndex = 5
        '
        'cboChapter_2
        '
        Me.cboChapter_2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboChapter_2.BackColor = System.Drawing.SystemColors.Window
        Me.cboChapter_2.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboChapter_2.DropDownHeight = 240
        Me.cboChapter_2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboChapter_2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboChapter_2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboChapter_2.FormattingEnabled = True
        Me.cboChapter_2.IntegralHeight = False
        Me.cboChapter_2.Location = New System.Drawing.Point(480, 52)
        Me.cboChapter_2.Name = "cboChapter_2"
        Me.cboChapter_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboChapter_2.Size = New System.Drawing.Size(112, 22)
        Me.cboChapter_2.TabIndex = 4
        '
        'lblSetSortCapt
        '
        Me.lblSetSortCapt.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblSetSortCapt.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSetSortCapt.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSetSortCapt.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblSetSortCapt.Location = New System.Drawing.Point(16, 160)
        Me.lblSetSortCapt.Name = "lblSetSortCapt"
        Me.lblSetSortCapt.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSetSortCapt.Size = New System.Drawing.Size(352, 49)
        Me.lblSetSortCapt.TabIndex = 9
        Me.lblSetSortCapt.Text = "Sortierung für Drucken, Exportieren und Bearbeiten:§01348§"
        '
        'lblSortCapt
        '
        Me.lblSortCapt.AutoSize = True
        Me.lblSortCapt.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblSortCapt.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSortCapt.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSortCapt.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblSortCapt.Location = New System.Drawing.Point(16, 16)
        Me.lblSortCapt.Name = "lblSortCapt"
        Me.lblSortCapt.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSortCapt.Size = New System.Drawing.Size(390, 16)
        Me.lblSortCapt.TabIndex = 0
        Me.lblSortCapt.Text = "Grundeinstellungen für neue Anwender der V+datei:§01349§"
        '
        'pnlIndex
        '
        Me.pnlIndex.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlIndex.BackColor = System.Drawing.SystemColors.Highlight
        Me.pnlIndex.Controls.Add(Me.lblIndexStatus)
        Me.pnlIndex.Controls.Add(Me.lblIndexTitle)
        Me.pnlIndex.Controls.Add(Me.cmdIndexCreate)
        Me.pnlIndex.Cursor = System.Windows.Forms.Cursors.Default
        Me.pnlIndex.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pnlIndex.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.pnlIndex.Location = New System.Drawing.Point(8, 296)
        Me.pnlIndex.Name = "pnlIndex"
        Me.pnlIndex.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.pnlIndex.Size = New System.Drawing.Size(712, 64)
        Me.pnlIndex.TabIndex = 14
        Me.pnlIndex.Visible = False
        '
        'lblIndexStatus
        '
        Me.lblIndexStatus.AutoSize = True
        Me.lblIndexStatus.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblIndexStatus.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblIndexStatus.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblIndexStatus.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblIndexStatus.Location = New System.Drawing.Point(8, 36)
        Me.lblIndexStatus.Name = "lblIndexStatus"
        Me.lblIndexStatus.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblIndexStatus.Size = New System.Drawing.Size(238, 14)
        Me.lblIndexStatus.TabIndex = 1
        Me.lblIndexStatus.Text = "Status: Index wurde noch nicht erstellt.§01351§"
        '
        'lblIndexTitle
        '
        Me.lblIndexTitle.AutoSize = True
        Me.lblIndexTitle.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblIndexTitle.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblIndexTitle.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblIndexTitle.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblIndexTitle.Location = New System.Drawing.Point(8, 0)
        Me.lblIndexTitle.Name = "lblIndexTitle"
        Me.lblIndexTitle.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblIndexTitle.Size = New System.Drawing.Size(383, 16)
        Me.lblIndexTitle.TabIndex = 0
        Me.lblIndexTitle.Text = "Index zur Verwendung der V+datei als Wörterbuch:§01352§"
        '
        'lblSetSortTutCapt
        '
        Me.lblSetSortTutCapt.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblSetSortTutCapt.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSetSortTutCapt.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSetSortTutCapt.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblSetSortTutCapt.Location = New System.Drawing.Point(16, 96)
        Me.lblSetSortTutCapt.Name = "lblSetSortTutCapt"
        Me.lblSetSortTutCapt.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSetSortTutCapt.Size = New System.Drawing.Size(352, 49)
        Me.lblSetSortTutCapt.TabIndex = 6
        Me.lblSetSortTutCapt.Text = "Sortierung für Tutorien (= Abfolge der Tutoriums-Lektionen):§01353§"
        '
        'lblChapterCapt
        '
        Me.lblChapterCapt.AutoSize = True
        Me.lblChapterCapt.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblChapterCapt.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblChapterCapt.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblChapterCapt.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblChapterCapt.Location = New System.Drawing.Point(16, 56)
        Me.lblChapterCapt.Name = "lblChapterCapt"
        Me.lblChapterCapt.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblChapterCapt.Size = New System.Drawing.Size(184, 14)
        Me.lblChapterCapt.TabIndex = 1
        Me.lblChapterCapt.Text = "Ebenen der Kapitelauswahl:§01354§"
        '
        'lblSetSortTut
        '
        Me.lblSetSortTut.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblSetSortTut.BackColor = System.Drawing.SystemColors.Window
        Me.lblSetSortTut.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblSetSortTut.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSetSortTut.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSetSortTut.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblSetSortTut.Location = New System.Drawing.Point(376, 96)
        Me.lblSetSortTut.Name = "lblSetSortTut"
        Me.lblSetSortTut.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSetSortTut.Size = New System.Drawing.Size(217, 48)
        Me.lblSetSortTut.TabIndex = 7
        '
        'lblSetSort
        '
        Me.lblSetSort.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblSetSort.BackColor = System.Drawing.SystemColors.Window
        Me.lblSetSort.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblSetSort.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSetSort.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSetSort.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblSetSort.Location = New System.Drawing.Point(376, 160)
        Me.lblSetSort.Name = "lblSetSort"
        Me.lblSetSort.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSetSort.Size = New System.Drawing.Size(217, 48)
        Me.lblSetSort.TabIndex = 10
        '
        'lblFilterSort
        '
        Me.lblFilterSort.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblFilterSort.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblFilterSort.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFilterSort.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblFilterSort.Location = New System.Drawing.Point(16, 224)
        Me.lblFilterSort.Name = "lblFilterSort"
        Me.lblFilterSort.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblFilterSort.Size = New System.Drawing.Size(352, 49)
        Me.lblFilterSort.TabIndex = 12
        Me.lblFilterSort.Text = "Sortierung für die Kapitelauswahl (Lektionen à ... V+einträge):§01355§"
        '
        'cmdSortTut
        '
        Me.cmdSortTut.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdSortTut.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdSortTut.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdSortTut.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSortTut.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdSortTut.Location = New System.Drawing.Point(608, 104)
        Me.cmdSortTut.Name = "cmdSortTut"
        Me.cmdSortTut.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdSortTut.Size = New System.Drawing.Size(105, 25)
        Me.cmdSortTut.TabIndex = 8
        Me.cmdSortTut.Text = "{{Sortierung}} Ändern§01356§"
        Me.cmdSortTut.UseVisualStyleBackColor = False
        '
        'cmdSort
        '
        Me.cmdSort.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdSort.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdSort.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdSort.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSort.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdSort.Location = New System.Drawing.Point(608, 168)
        Me.cmdSort.Name = "cmdSort"
        Me.cmdSort.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdSort.Size = New System.Drawing.Size(105, 25)
        Me.cmdSort.TabIndex = 11
        Me.cmdSort.Text = "{{Sortierung}} Ändern§01357§"
        Me.cmdSort.UseVisualStyleBackColor = False
        '
        'cboFilterSort
        '
        Me.cboFilterSort.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboFilterSort.BackColor = System.Drawing.SystemColors.Window
        Me.cboFilterSort.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboFilterSort.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboFilterSort.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboFilterSort.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboFilterSort.FormattingEnabled = True
        Me.cboFilterSort.Location = New System.Drawing.Point(376, 224)
        Me.cboFilterSort.Name = "cboFilterSort"
        Me.cboFilterSort.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboFilterSort.Size = New System.Drawing.Size(337, 22)
        Me.cboFilterSort.TabIndex = 13
        '
        'tpgInfo
        '
        Me.tpgInfo.BackColor = System.Drawing.SystemColors.Highlight
        Me.tpgInfo.Controls.Add(Me.cmdChangeResultsFile)
        Me.tpgInfo.Controls.Add(Me.txtResultsFolderFile)
        Me.tpgInfo.Controls.Add(Me.lblResultsFolderFile)
        Me.tpgInfo.Controls.Add(Me.rtfAbbrev)
        Me.tpgInfo.Controls.Add(Me.txtPath)
        Me.tpgInfo.Controls.Add(Me.txtComm)
        Me.tpgInfo.Controls.Add(Me.txtContent)
        Me.tpgInfo.Controls.Add(Me.txtCopyright)
        Me.tpgInfo.Controls.Add(Me.txtAuthor)
        Me.tpgInfo.Controls.Add(Me.lblDateTime)
        Me.tpgInfo.Controls.Add(Me.lblComm)
        Me.tpgInfo.Controls.Add(Me.lblPathCapt)
        Me.tpgInfo.Controls.Add(Me.lblAbbrev)
        Me.tpgInfo.Controls.Add(Me.lblContent)
        Me.tpgInfo.Controls.Add(Me.lblCopyright)
        Me.tpgInfo.Controls.Add(Me.lblAuthor)
        Me.tpgInfo.Controls.Add(Me.chkEnterAuthor)
        Me.tpgInfo.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.tpgInfo.Location = New System.Drawing.Point(4, 22)
        Me.tpgInfo.Name = "tpgInfo"
        Me.tpgInfo.Size = New System.Drawing.Size(736, 414)
        Me.tpgInfo.TabIndex = 5
        Me.tpgInfo.Text = "&Info§01358§"
        Me.tpgInfo.UseVisualStyleBackColor = True
        '
        'cmdChangeResultsFile
        '
        Me.cmdChangeResultsFile.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdChangeResultsFile.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdChangeResultsFile.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdChangeResultsFile.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdChangeResultsFile.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdChangeResultsFile.Location = New System.Drawing.Point(19, 391)
        Me.cmdChangeResultsFile.Name = "cmdChangeResultsFile"
        Me.cmdChangeResultsFile.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdChangeResultsFile.Size = New System.Drawing.Size(72, 22)
        Me.cmdChangeResultsFile.TabIndex = 16
        Me.cmdChangeResultsFile.Text = "Ändern§09096§"
        Me.cmdChangeResultsFile.UseVisualStyleBackColor = False
        Me.cmdChangeResultsFile.Visible = False
        '
        'lblResultsFolderFile
        '
        Me.lblResultsFolderFile.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblResultsFolderFile.AutoSize = True
        Me.lblResultsFolderFile.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblResultsFolderFile.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblResultsFolderFile.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblResultsFolderFile.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblResultsFolderFile.Location = New System.Drawing.Point(16, 376)
        Me.lblResultsFolderFile.Name = "lblResultsFolderFile"
        Me.lblResultsFolderFile.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblResultsFolderFile.Size = New System.Drawing.Size(128, 14)
        Me.lblResultsFolderFile.TabIndex = 14
        Me.lblResultsFolderFile.Text = "Lernergebnisse:§06392§"
        '
        'rtfAbbrev
        '
        Me.rtfAbbrev.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.rtfAbbrev.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rtfAbbrev.Location = New System.Drawing.Point(128, 224)
        Me.rtfAbbrev.Name = "rtfAbbrev"
        Me.rtfAbbrev.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.Vertical
        Me.rtfAbbrev.Size = New System.Drawing.Size(592, 120)
        Me.rtfAbbrev.TabIndex = 11
        Me.rtfAbbrev.Text = ""
        '
        'txtPath
        '
        Me.txtPath.AcceptsReturn = True
        Me.txtPath.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtPath.BackColor = System.Drawing.SystemColors.Window
        Me.txtPath.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtPath.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPath.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtPath.Location = New System.Drawing.Point(128, 352)
        Me.txtPath.MaxLength = 0
        Me.txtPath.Name = "txtPath"
        Me.txtPath.ReadOnly = True
        Me.txtPath.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtPath.Size = New System.Drawing.Size(592, 20)
        Me.txtPath.TabIndex = 13
        '
        'txtComm
        '
        Me.txtComm.AcceptsReturn = True
        Me.txtComm.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtComm.BackColor = System.Drawing.SystemColors.Window
        Me.txtComm.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtComm.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtComm.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtComm.Location = New System.Drawing.Point(128, 144)
        Me.txtComm.MaxLength = 0
        Me.txtComm.Multiline = True
        Me.txtComm.Name = "txtComm"
        Me.txtComm.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtComm.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtComm.Size = New System.Drawing.Size(592, 72)
        Me.txtComm.TabIndex = 9
        '
        'txtContent
        '
        Me.txtContent.AcceptsReturn = True
        Me.txtContent.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtContent.BackColor = System.Drawing.SystemColors.Window
        Me.txtContent.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtContent.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtContent.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtContent.Location = New System.Drawing.Point(128, 82)
        Me.txtContent.MaxLength = 0
        Me.txtContent.Multiline = True
        Me.txtContent.Name = "txtContent"
        Me.txtContent.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtContent.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtContent.Size = New System.Drawing.Size(592, 54)
        Me.txtContent.TabIndex = 7
        '
        'txtCopyright
        '
        Me.txtCopyright.AcceptsReturn = True
        Me.txtCopyright.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtCopyright.BackColor = System.Drawing.SystemColors.Window
        Me.txtCopyright.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtCopyright.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCopyright.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtCopyright.Location = New System.Drawing.Point(128, 35)
        Me.txtCopyright.MaxLength = 0
        Me.txtCopyright.Name = "txtCopyright"
        Me.txtCopyright.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtCopyright.Size = New System.Drawing.Size(592, 20)
        Me.txtCopyright.TabIndex = 4
        '
        'txtAuthor
        '
        Me.txtAuthor.AcceptsReturn = True
        Me.txtAuthor.BackColor = System.Drawing.SystemColors.Window
        Me.txtAuthor.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtAuthor.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAuthor.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtAuthor.Location = New System.Drawing.Point(128, 12)
        Me.txtAuthor.MaxLength = 0
        Me.txtAuthor.Name = "txtAuthor"
        Me.txtAuthor.RightToLeft = System.Windows.Forms.RightToLeft.No

    End Sub

End Class
