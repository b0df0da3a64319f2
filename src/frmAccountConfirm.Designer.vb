<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAccountConfirm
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
        Me.lblAccount_0 = New System.Windows.Forms.Label()
        Me.lblFirstLoginCapt_0 = New System.Windows.Forms.Label()
        Me.lblProcedure_CopyNew = New System.Windows.Forms.Label()
        Me.lblNFile_CopyNew = New System.Windows.Forms.Label()
        Me.lblNFileUnit_CopyNew = New System.Windows.Forms.Label()
        Me.cmdListFiles_CopyNew = New System.Windows.Forms.Button()
        Me.cmdListFiles_Delete = New System.Windows.Forms.Button()
        Me.lblNFileUnit_Delete = New System.Windows.Forms.Label()
        Me.lblNFile_Delete = New System.Windows.Forms.Label()
        Me.lblProcedure_OWNormal = New System.Windows.Forms.Label()
        Me.cmdListFiles_OWNormal = New System.Windows.Forms.Button()
        Me.lblNFileUnit_OWNormal = New System.Windows.Forms.Label()
        Me.lblNFile_OWNormal = New System.Windows.Forms.Label()
        Me.lblProcedure_Delete = New System.Windows.Forms.Label()
        Me.cmdListFiles_OWCritical = New System.Windows.Forms.Button()
        Me.lblNFileUnit_OWCritical = New System.Windows.Forms.Label()
        Me.lblNFile_OWCritical = New System.Windows.Forms.Label()
        Me.lblProcedure_OWCritical = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.cmdListFiles_Identical = New System.Windows.Forms.Button()
        Me.lblNFileUnit_Identical = New System.Windows.Forms.Label()
        Me.lblNFile_Identical = New System.Windows.Forms.Label()
        Me.lblProcedure_Identical = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'cmdCancel
        '
        Me.cmdCancel.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdCancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCancel.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCancel.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdCancel.Location = New System.Drawing.Point(208, 256)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdCancel.Size = New System.Drawing.Size(88, 25)
        Me.cmdCancel.TabIndex = 19
        Me.cmdCancel.Text = "&Abbrechen§06073§"
        Me.cmdCancel.UseVisualStyleBackColor = False
        '
        'cmdOK
        '
        Me.cmdOK.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdOK.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdOK.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdOK.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdOK.Location = New System.Drawing.Point(304, 256)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdOK.Size = New System.Drawing.Size(160, 25)
        Me.cmdOK.TabIndex = 20
        Me.cmdOK.Text = "Übertragung durchführen§06074§"
        Me.cmdOK.UseVisualStyleBackColor = False
        '
        'lblAccount_0
        '
        Me.lblAccount_0.AutoSize = True
        Me.lblAccount_0.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblAccount_0.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblAccount_0.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAccount_0.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblAccount_0.Location = New System.Drawing.Point(24, 24)
        Me.lblAccount_0.Name = "lblAccount_0"
        Me.lblAccount_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblAccount_0.Size = New System.Drawing.Size(154, 14)
        Me.lblAccount_0.TabIndex = 0
        Me.lblAccount_0.Text = "Sicherheitsabfrage§06075§"
        '
        'lblFirstLoginCapt_0
        '
        Me.lblFirstLoginCapt_0.AutoSize = True
        Me.lblFirstLoginCapt_0.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblFirstLoginCapt_0.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblFirstLoginCapt_0.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFirstLoginCapt_0.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblFirstLoginCapt_0.Location = New System.Drawing.Point(24, 56)
        Me.lblFirstLoginCapt_0.Name = "lblFirstLoginCapt_0"
        Me.lblFirstLoginCapt_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblFirstLoginCapt_0.Size = New System.Drawing.Size(429, 14)
        Me.lblFirstLoginCapt_0.TabIndex = 1
        Me.lblFirstLoginCapt_0.Text = "Beim Übertragen des Benutzerkontos werden folgende Aktionen durchgeführt:§06076§"
        '
        'lblProcedure_CopyNew
        '
        Me.lblProcedure_CopyNew.AutoSize = True
        Me.lblProcedure_CopyNew.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblProcedure_CopyNew.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblProcedure_CopyNew.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblProcedure_CopyNew.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblProcedure_CopyNew.Location = New System.Drawing.Point(40, 80)
        Me.lblProcedure_CopyNew.Name = "lblProcedure_CopyNew"
        Me.lblProcedure_CopyNew.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblProcedure_CopyNew.Size = New System.Drawing.Size(160, 14)
        Me.lblProcedure_CopyNew.TabIndex = 2
        Me.lblProcedure_CopyNew.Text = "Neue Dateien kopieren:§06077§"
        '
        'lblNFile_CopyNew
        '
        Me.lblNFile_CopyNew.BackColor = System.Drawing.SystemColors.Control
        Me.lblNFile_CopyNew.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblNFile_CopyNew.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNFile_CopyNew.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblNFile_CopyNew.Location = New System.Drawing.Point(232, 80)
        Me.lblNFile_CopyNew.Name = "lblNFile_CopyNew"
        Me.lblNFile_CopyNew.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblNFile_CopyNew.Size = New System.Drawing.Size(56, 14)
        Me.lblNFile_CopyNew.TabIndex = 3
        Me.lblNFile_CopyNew.Text = "0"
        Me.lblNFile_CopyNew.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblNFileUnit_CopyNew
        '
        Me.lblNFileUnit_CopyNew.AutoSize = True
        Me.lblNFileUnit_CopyNew.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblNFileUnit_CopyNew.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblNFileUnit_CopyNew.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNFileUnit_CopyNew.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblNFileUnit_CopyNew.Location = New System.Drawing.Point(304, 80)
        Me.lblNFileUnit_CopyNew.Name = "lblNFileUnit_CopyNew"
        Me.lblNFileUnit_CopyNew.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblNFileUnit_CopyNew.Size = New System.Drawing.Size(85, 14)
        Me.lblNFileUnit_CopyNew.TabIndex = 4
        Me.lblNFileUnit_CopyNew.Text = "Dateien§06078§"
        '
        'cmdListFiles_CopyNew
        '
        Me.cmdListFiles_CopyNew.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.cmdListFiles_CopyNew.Location = New System.Drawing.Point(376, 76)
        Me.cmdListFiles_CopyNew.Name = "cmdListFiles_CopyNew"
        Me.cmdListFiles_CopyNew.Size = New System.Drawing.Size(88, 23)
        Me.cmdListFiles_CopyNew.TabIndex = 5
        Me.cmdListFiles_CopyNew.Text = "auflisten§06079§"
        Me.cmdListFiles_CopyNew.UseVisualStyleBackColor = False
        '
        'cmdListFiles_Delete
        '
        Me.cmdListFiles_Delete.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.cmdListFiles_Delete.Location = New System.Drawing.Point(376, 100)
        Me.cmdListFiles_Delete.Name = "cmdListFiles_Delete"
        Me.cmdListFiles_Delete.Size = New System.Drawing.Size(88, 23)
        Me.cmdListFiles_Delete.TabIndex = 9
        Me.cmdListFiles_Delete.Text = "auflisten§06080§"
        Me.cmdListFiles_Delete.UseVisualStyleBackColor = False
        '
        'lblNFileUnit_Delete
        '
        Me.lblNFileUnit_Delete.AutoSize = True
        Me.lblNFileUnit_Delete.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblNFileUnit_Delete.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblNFileUnit_Delete.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNFileUnit_Delete.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblNFileUnit_Delete.Location = New System.Drawing.Point(304, 104)
        Me.lblNFileUnit_Delete.Name = "lblNFileUnit_Delete"
        Me.lblNFileUnit_Delete.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblNFileUnit_Delete.Size = New System.Drawing.Size(85, 14)
        Me.lblNFileUnit_Delete.TabIndex = 8
        Me.lblNFileUnit_Delete.Text = "Dateien§06081§"
        '
        'lblNFile_Delete
        '
        Me.lblNFile_Delete.BackColor = System.Drawing.SystemColors.Control
        Me.lblNFile_Delete.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblNFile_Delete.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNFile_Delete.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblNFile_Delete.Location = New System.Drawing.Point(232, 104)
        Me.lblNFile_Delete.Name = "lblNFile_Delete"
        Me.lblNFile_Delete.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblNFile_Delete.Size = New System.Drawing.Size(56, 14)
        Me.lblNFile_Delete.TabIndex = 7
        Me.lblNFile_Delete.Text = "0"
        Me.lblNFile_Delete.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblProcedure_OWNormal
        '
        Me.lblProcedure_OWNormal.AutoSize = True
        Me.lblProcedure_OWNormal.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblProcedure_OWNormal.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblProcedure_OWNormal.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblProcedure_OWNormal.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblProcedure_OWNormal.Location = New System.Drawing.Point(40, 128)
        Me.lblProcedure_OWNormal.Name = "lblProcedure_OWNormal"
        Me.lblProcedure_OWNormal.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblProcedure_OWNormal.Size = New System.Drawing.Size(183, 14)
        Me.lblProcedure_OWNormal.TabIndex = 10
        Me.lblProcedure_OWNormal.Text = "Ältere Dateien ersetzen:§06082§"
        '
        'cmdListFiles_OWNormal
        '
        Me.cmdListFiles_OWNormal.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.cmdListFiles_OWNormal.Location = New System.Drawing.Point(376, 124)
        Me.cmdListFiles_OWNormal.Name = "cmdListFiles_OWNormal"
        Me.cmdListFiles_OWNormal.Size = New System.Drawing.Size(88, 23)
        Me.cmdListFiles_OWNormal.TabIndex = 13
        Me.cmdListFiles_OWNormal.Text = "auflisten§06083§"
        Me.cmdListFiles_OWNormal.UseVisualStyleBackColor = False
        '
        'lblNFileUnit_OWNormal
        '
        Me.lblNFileUnit_OWNormal.AutoSize = True
        Me.lblNFileUnit_OWNormal.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblNFileUnit_OWNormal.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblNFileUnit_OWNormal.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNFileUnit_OWNormal.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblNFileUnit_OWNormal.Location = New System.Drawing.Point(304, 128)
        Me.lblNFileUnit_OWNormal.Name = "lblNFileUnit_OWNormal"
        Me.lblNFileUnit_OWNormal.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblNFileUnit_OWNormal.Size = New System.Drawing.Size(85, 14)
        Me.lblNFileUnit_OWNormal.TabIndex = 12
        Me.lblNFileUnit_OWNormal.Text = "Dateien§06084§"
        '
        'lblNFile_OWNormal
        '
        Me.lblNFile_OWNormal.BackColor = System.Drawing.SystemColors.Control
        Me.lblNFile_OWNormal.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblNFile_OWNormal.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNFile_OWNormal.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblNFile_OWNormal.Location = New System.Drawing.Point(232, 128)
        Me.lblNFile_OWNormal.Name = "lblNFile_OWNormal"
        Me.lblNFile_OWNormal.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblNFile_OWNormal.Size = New System.Drawing.Size(56, 14)
        Me.lblNFile_OWNormal.TabIndex = 11
        Me.lblNFile_OWNormal.Text = "0"
        Me.lblNFile_OWNormal.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblProcedure_Delete
        '
        Me.lblProcedure_Delete.AutoSize = True
        Me.lblProcedure_Delete.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblProcedure_Delete.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblProcedure_Delete.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblProcedure_Delete.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblProcedure_Delete.Location = New System.Drawing.Point(40, 104)
        Me.lblProcedure_Delete.Name = "lblProcedure_Delete"
        Me.lblProcedure_Delete.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblProcedure_Delete.Size = New System.Drawing.Size(148, 14)
        Me.lblProcedure_Delete.TabIndex = 6
        Me.lblProcedure_Delete.Text = "Alte Dateien löschen§06085§"
        '
        'cmdListFiles_OWCritical
        '
        Me.cmdListFiles_OWCritical.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.cmdListFiles_OWCritical.Location = New System.Drawing.Point(376, 148)
        Me.cmdListFiles_OWCritical.Name = "cmdListFiles_OWCritical"
        Me.cmdListFiles_OWCritical.Size = New System.Drawing.Size(88, 23)
        Me.cmdListFiles_OWCritical.TabIndex = 17
        Me.cmdListFiles_OWCritical.Text = "auflisten§06086§"
        Me.cmdListFiles_OWCritical.UseVisualStyleBackColor = False
        '
        'lblNFileUnit_OWCritical
        '
        Me.lblNFileUnit_OWCritical.AutoSize = True
        Me.lblNFileUnit_OWCritical.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblNFileUnit_OWCritical.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblNFileUnit_OWCritical.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNFileUnit_OWCritical.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblNFileUnit_OWCritical.Location = New System.Drawing.Point(304, 152)
        Me.lblNFileUnit_OWCritical.Name = "lblNFileUnit_OWCritical"
        Me.lblNFileUnit_OWCritical.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblNFileUnit_OWCritical.Size = New System.Drawing.Size(85, 14)
        Me.lblNFileUnit_OWCritical.TabIndex = 16
        Me.lblNFileUnit_OWCritical.Text = "Dateien§06087§"
        '
        'lblNFile_OWCritical
        '
        Me.lblNFile_OWCritical.BackColor = System.Drawing.SystemColors.Control
        Me.lblNFile_OWCritical.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblNFile_OWCritical.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNFile_OWCritical.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblNFile_OWCritical.Location = New System.Drawing.Point(232, 152)
        Me.lblNFile_OWCritical.Name = "lblNFile_OWCritical"
        Me.lblNFile_OWCritical.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblNFile_OWCritical.Size = New System.Drawing.Size(56, 14)
        Me.lblNFile_OWCritical.TabIndex = 15
        Me.lblNFile_OWCritical.Text = "0"
        Me.lblNFile_OWCritical.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblProcedure_OWCritical
        '
        Me.lblProcedure_OWCritical.AutoSize = True
        Me.lblProcedure_OWCritical.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblProcedure_OWCritical.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblProcedure_OWCritical.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblProcedure_OWCritical.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblProcedure_OWCritical.Location = New System.Drawing.Point(40, 152)
        Me.lblProcedure_OWCritical.Name = "lblProcedure_OWCritical"
        Me.lblProcedure_OWCritical.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblProcedure_OWCritical.Size = New System.Drawing.Size(199, 14)
        Me.lblProcedure_OWCritical.TabIndex = 14
        Me.lblProcedure_OWCritical.Text = "Neuere Dateien überschreiben:§06088§"
        '
        'Label13
        '
        Me.Label13.BackColor = System.Drawing.SystemColors.Highlight
        Me.Label13.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label13.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.Label13.Location = New System.Drawing.Point(24, 208)
        Me.Label13.Name = "Label13"
        Me.Label13.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label13.Size = New System.Drawing.Size(440, 40)
        Me.Label13.TabIndex = 18
        Me.Label13.Text = "Bitte beachten Sie, dass der Übertragungsvorgang nicht rückgängig gemacht werden " & _
    "kann. Möchten Sie fortfahren?§06089§"
        '
        'cmdListFiles_Identical
        '
        Me.cmdListFiles_Identical.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.cmdListFiles_Identical.Location = New System.Drawing.Point(376, 172)
        Me.cmdListFiles_Identical.Name = "cmdListFiles_Identical"
        Me.cmdListFiles_Identical.Size = New System.Drawing.Size(88, 23)
        Me.cmdListFiles_Identical.TabIndex = 24
        Me.cmdListFiles_Identical.Text = "auflisten§06090§"
        Me.cmdListFiles_Identical.UseVisualStyleBackColor = False
        '
        'lblNFileUnit_Identical
        '
        Me.lblNFileUnit_Identical.AutoSize = True
        Me.lblNFileUnit_Identical.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblNFileUnit_Identical.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblNFileUnit_Identical.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNFileUnit_Identical.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblNFileUnit_Identical.Location = New System.Drawing.Point(304, 176)
        Me.lblNFileUnit_Identical.Name = "lblNFileUnit_Identical"
        Me.lblNFileUnit_Identical.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblNFileUnit_Identical.Size = New System.Drawing.Size(85, 14)
        Me.lblNFileUnit_Identical.TabIndex = 23
        Me.lblNFileUnit_Identical.Text = "Dateien§06091§"
        '
        'lblNFile_Identical
        '
        Me.lblNFile_Identical.BackColor = System.Drawing.SystemColors.Control
        Me.lblNFile_Identical.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblNFile_Identical.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNFile_Identical.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblNFile_Identical.Location = New System.Drawing.Point(232, 176)
        Me.lblNFile_Identical.Name = "lblNFile_Identical"
        Me.lblNFile_Identical.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblNFile_Identical.Size = New System.Drawing.Size(56, 14)
        Me.lblNFile_Identical.TabIndex = 22
        Me.lblNFile_Identical.Text = "0"
        Me.lblNFile_Identical.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblProcedure_Identical
        '
        Me.lblProcedure_Identical.AutoSize = True
        Me.lblProcedure_Identical.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblProcedure_Identical.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblProcedure_Identical.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblProcedure_Identical.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblProcedure_Identical.Location = New System.Drawing.Point(40, 176)
        Me.lblProcedure_Identical.Name = "lblProcedure_Identical"
        Me.lblProcedure_Identical.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblProcedure_Identical.Size = New System.Drawing.Size(130, 14)
        Me.lblProcedure_Identical.TabIndex = 21
        Me.lblProcedure_Identical.Text = "Keine Änderung:§06092§"
        '
        'frmAccountConfirm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.BackColor = System.Drawing.SystemColors.Highlight
        Me.ClientSize = New System.Drawing.Size(490, 306)
        Me.Controls.Add(Me.cmdListFiles_Identical)
        Me.Controls.Add(Me.lblNFileUnit_Identical)
        Me.Controls.Add(Me.lblNFile_Identical)
        Me.Controls.Add(Me.lblProcedure_Identical)
        Me.Controls.Add(Me.Label13)
        Me.Controls.Add(Me.cmdListFiles_OWCritical)
        Me.Controls.Add(Me.lblNFileUnit_OWCritical)
        Me.Controls.Add(Me.lblNFile_OWCritical)
        Me.Controls.Add(Me.lblProcedure_OWCritical)
        Me.Controls.Add(Me.cmdListFiles_OWNormal)
        Me.Controls.Add(Me.lblNFileUnit_OWNormal)
        Me.Controls.Add(Me.lblNFile_OWNormal)
        Me.Controls.Add(Me.lblProcedure_Delete)
        Me.Controls.Add(Me.cmdListFiles_Delete)
        Me.Controls.Add(Me.lblNFileUnit_Delete)
        Me.Controls.Add(Me.lblNFile_Delete)
        Me.Controls.Add(Me.lblProcedure_OWNormal)
        Me.Controls.Add(Me.cmdListFiles_CopyNew)
        Me.Controls.Add(Me.lblNFileUnit_CopyNew)
        Me.Controls.Add(Me.lblNFile_CopyNew)
        Me.Controls.Add(Me.lblProcedure_CopyNew)
        Me.Controls.Add(Me.lblFirstLoginCapt_0)
        Me.Controls.Add(Me.lblAccount_0)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdOK)
        Me.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.HelpButton = True
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmAccountConfirm"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = ""
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Public WithEvents cmdCancel As System.Windows.Forms.Button
    Public WithEvents cmdOK As System.Windows.Forms.Button
    Public WithEvents lblAccount_0 As System.Windows.Forms.Label
    Public WithEvents lblFirstLoginCapt_0 As System.Windows.Forms.Label
    Public WithEvents lblProcedure_CopyNew As System.Windows.Forms.Label
    Public WithEvents lblNFile_CopyNew As System.Windows.Forms.Label
    Public WithEvents lblNFileUnit_CopyNew As System.Windows.Forms.Label
    Friend WithEvents cmdListFiles_CopyNew As System.Windows.Forms.Button
    Friend WithEvents cmdListFiles_Delete As System.Windows.Forms.Button
    Public WithEvents lblNFileUnit_Delete As System.Windows.Forms.Label
    Public WithEvents lblNFile_Delete As System.Windows.Forms.Label
    Public WithEvents lblProcedure_OWNormal As System.Windows.Forms.Label
    Friend WithEvents cmdListFiles_OWNormal As System.Windows.Forms.Button
    Public WithEvents lblNFileUnit_OWNormal As System.Windows.Forms.Label
    Public WithEvents lblNFile_OWNormal As System.Windows.Forms.Label
    Public WithEvents lblProcedure_Delete As System.Windows.Forms.Label
    Friend WithEvents cmdListFiles_OWCritical As System.Windows.Forms.Button
    Public WithEvents lblNFileUnit_OWCritical As System.Windows.Forms.Label
    Public WithEvents lblNFile_OWCritical As System.Windows.Forms.Label
    Public WithEvents lblProcedure_OWCritical As System.Windows.Forms.Label
    Public WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents cmdListFiles_Identical As System.Windows.Forms.Button
    Public WithEvents lblNFileUnit_Identical As System.Windows.Forms.Label
    Public WithEvents lblNFile_Identical As System.Windows.Forms.Label
    Public WithEvents lblProcedure_Identical As System.Windows.Forms.Label
End Class
