<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmContUnit
    Inherits System.Windows.Forms.Form

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer
    Public ToolTip1 As System.Windows.Forms.ToolTip
    Public WithEvents cmdDelete As System.Windows.Forms.Button
    Public WithEvents cmdOK As System.Windows.Forms.Button
    Public WithEvents cmdCancel As System.Windows.Forms.Button
    Public WithEvents lblTrainTypeCapt As System.Windows.Forms.Label
    Public WithEvents lblTrainType As System.Windows.Forms.Label
    Public WithEvents lblInfo As System.Windows.Forms.Label
    Public WithEvents lblnAbfStart As System.Windows.Forms.Label
    Public WithEvents lblnAbfStartCapt As System.Windows.Forms.Label
    Public WithEvents lblProgress As System.Windows.Forms.Label
    Public WithEvents lblProgressCapt As System.Windows.Forms.Label
    Public WithEvents lblTimeSum As System.Windows.Forms.Label
    Public WithEvents lblTimeSumCapt As System.Windows.Forms.Label
    Public WithEvents lblCancel As System.Windows.Forms.Label
    Public WithEvents lblCancelCapt As System.Windows.Forms.Label
    Public WithEvents lblBegin As System.Windows.Forms.Label
    Public WithEvents lblBeginCapt As System.Windows.Forms.Label
    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich. Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.cmdDelete = New System.Windows.Forms.Button
        Me.cmdOK = New System.Windows.Forms.Button
        Me.cmdCancel = New System.Windows.Forms.Button
        Me.lblTrainTypeCapt = New System.Windows.Forms.Label
        Me.lblTrainType = New System.Windows.Forms.Label
        Me.lblInfo = New System.Windows.Forms.Label
        Me.lblnAbfStart = New System.Windows.Forms.Label
        Me.lblnAbfStartCapt = New System.Windows.Forms.Label
        Me.lblProgress = New System.Windows.Forms.Label
        Me.lblProgressCapt = New System.Windows.Forms.Label
        Me.lblTimeSum = New System.Windows.Forms.Label
        Me.lblTimeSumCapt = New System.Windows.Forms.Label
        Me.lblCancel = New System.Windows.Forms.Label
        Me.lblCancelCapt = New System.Windows.Forms.Label
        Me.lblBegin = New System.Windows.Forms.Label
        Me.lblBeginCapt = New System.Windows.Forms.Label
        Me.lblTopicCapt = New System.Windows.Forms.Label
        Me.txtTopic = New System.Windows.Forms.TextBox
        Me.lvwCont = New System.Windows.Forms.ListView
        Me.SuspendLayout()
        '
        'cmdDelete
        '
        Me.cmdDelete.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdDelete.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdDelete.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdDelete.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdDelete.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdDelete.Location = New System.Drawing.Point(16, 268)
        Me.cmdDelete.Name = "cmdDelete"
        Me.cmdDelete.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdDelete.Size = New System.Drawing.Size(137, 25)
        Me.cmdDelete.TabIndex = 18
        Me.cmdDelete.Text = "Lektion l&öschen§00229§"
        Me.cmdDelete.UseVisualStyleBackColor = False
        '
        'cmdOK
        '
        Me.cmdOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdOK.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdOK.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdOK.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdOK.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdOK.Location = New System.Drawing.Point(464, 268)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdOK.Size = New System.Drawing.Size(137, 25)
        Me.cmdOK.TabIndex = 2
        Me.cmdOK.Text = "&Lektion fortsetzen§00230§"
        Me.cmdOK.UseVisualStyleBackColor = False
        '
        'cmdCancel
        '
        Me.cmdCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdCancel.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdCancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCancel.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCancel.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdCancel.Location = New System.Drawing.Point(360, 268)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdCancel.Size = New System.Drawing.Size(97, 25)
        Me.cmdCancel.TabIndex = 1
        Me.cmdCancel.Text = "&Abbrechen§00231§"
        Me.cmdCancel.UseVisualStyleBackColor = False
        '
        'lblTrainTypeCapt
        '
        Me.lblTrainTypeCapt.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblTrainTypeCapt.AutoSize = True
        Me.lblTrainTypeCapt.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblTrainTypeCapt.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblTrainTypeCapt.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTrainTypeCapt.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblTrainTypeCapt.Location = New System.Drawing.Point(360, 72)
        Me.lblTrainTypeCapt.Name = "lblTrainTypeCapt"
        Me.lblTrainTypeCapt.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblTrainTypeCapt.Size = New System.Drawing.Size(117, 14)
        Me.lblTrainTypeCapt.TabIndex = 3
        Me.lblTrainTypeCapt.Text = "Trainings-Typ:§00232§"
        '
        'lblTrainType
        '
        Me.lblTrainType.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblTrainType.BackColor = System.Drawing.SystemColors.Window
        Me.lblTrainType.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblTrainType.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblTrainType.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTrainType.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblTrainType.Location = New System.Drawing.Point(464, 72)
        Me.lblTrainType.Name = "lblTrainType"
        Me.lblTrainType.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblTrainType.Size = New System.Drawing.Size(136, 20)
        Me.lblTrainType.TabIndex = 4
        '
        'lblInfo
        '
        Me.lblInfo.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblInfo.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblInfo.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblInfo.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInfo.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblInfo.Location = New System.Drawing.Point(16, 16)
        Me.lblInfo.Name = "lblInfo"
        Me.lblInfo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblInfo.Size = New System.Drawing.Size(585, 57)
        Me.lblInfo.TabIndex = 17
        '
        'lblnAbfStart
        '
        Me.lblnAbfStart.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblnAbfStart.BackColor = System.Drawing.SystemColors.Window
        Me.lblnAbfStart.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblnAbfStart.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblnAbfStart.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblnAbfStart.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblnAbfStart.Location = New System.Drawing.Point(464, 96)
        Me.lblnAbfStart.Name = "lblnAbfStart"
        Me.lblnAbfStart.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblnAbfStart.Size = New System.Drawing.Size(136, 20)
        Me.lblnAbfStart.TabIndex = 6
        '
        'lblnAbfStartCapt
        '
        Me.lblnAbfStartCapt.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblnAbfStartCapt.AutoSize = True
        Me.lblnAbfStartCapt.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblnAbfStartCapt.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblnAbfStartCapt.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblnAbfStartCapt.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblnAbfStartCapt.Location = New System.Drawing.Point(360, 96)
        Me.lblnAbfStartCapt.Name = "lblnAbfStartCapt"
        Me.lblnAbfStartCapt.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblnAbfStartCapt.Size = New System.Drawing.Size(105, 14)
        Me.lblnAbfStartCapt.TabIndex = 5
        Me.lblnAbfStartCapt.Text = "V+einträge:§00233§"
        '
        'lblProgress
        '
        Me.lblProgress.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblProgress.BackColor = System.Drawing.SystemColors.Window
        Me.lblProgress.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblProgress.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblProgress.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblProgress.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblProgress.Location = New System.Drawing.Point(464, 216)
        Me.lblProgress.Name = "lblProgress"
        Me.lblProgress.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblProgress.Size = New System.Drawing.Size(136, 20)
        Me.lblProgress.TabIndex = 16
        '
        'lblProgressCapt
        '
        Me.lblProgressCapt.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblProgressCapt.AutoSize = True
        Me.lblProgressCapt.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblProgressCapt.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblProgressCapt.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblProgressCapt.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblProgressCapt.Location = New System.Drawing.Point(360, 216)
        Me.lblProgressCapt.Name = "lblProgressCapt"
        Me.lblProgressCapt.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblProgressCapt.Size = New System.Drawing.Size(101, 14)
        Me.lblProgressCapt.TabIndex = 15
        Me.lblProgressCapt.Text = "Bearbeitet:§00234§"
        '
        'lblTimeSum
        '
        Me.lblTimeSum.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblTimeSum.BackColor = System.Drawing.SystemColors.Window
        Me.lblTimeSum.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblTimeSum.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblTimeSum.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTimeSum.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblTimeSum.Location = New System.Drawing.Point(464, 192)
        Me.lblTimeSum.Name = "lblTimeSum"
        Me.lblTimeSum.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblTimeSum.Size = New System.Drawing.Size(136, 20)
        Me.lblTimeSum.TabIndex = 14
        '
        'lblTimeSumCapt
        '
        Me.lblTimeSumCapt.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblTimeSumCapt.AutoSize = True
        Me.lblTimeSumCapt.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblTimeSumCapt.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblTimeSumCapt.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTimeSumCapt.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblTimeSumCapt.Location = New System.Drawing.Point(360, 192)
        Me.lblTimeSumCapt.Name = "lblTimeSumCapt"
        Me.lblTimeSumCapt.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblTimeSumCapt.Size = New System.Drawing.Size(124, 14)
        Me.lblTimeSumCapt.TabIndex = 13
        Me.lblTimeSumCapt.Text = "Lernzeit bisher:§00235§"
        '
        'lblCancel
        '
        Me.lblCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblCancel.BackColor = System.Drawing.SystemColors.Window
        Me.lblCancel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblCancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblCancel.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCancel.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblCancel.Location = New System.Drawing.Point(464, 168)
        Me.lblCancel.Name = "lblCancel"
        Me.lblCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblCancel.Size = New System.Drawing.Size(136, 20)
        Me.lblCancel.TabIndex = 12
        '
        'lblCancelCapt
        '
        Me.lblCancelCapt.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblCancelCapt.AutoSize = True
        Me.lblCancelCapt.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblCancelCapt.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblCancelCapt.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCancelCapt.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblCancelCapt.Location = New System.Drawing.Point(360, 168)
        Me.lblCancelCapt.Name = "lblCancelCapt"
        Me.lblCancelCapt.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblCancelCapt.Size = New System.Drawing.Size(118, 14)
        Me.lblCancelCapt.TabIndex = 11
        Me.lblCancelCapt.Text = "Unterbrochen:§00236§"
        '
        'lblBegin
        '
        Me.lblBegin.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblBegin.BackColor = System.Drawing.SystemColors.Window
        Me.lblBegin.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblBegin.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblBegin.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBegin.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblBegin.Location = New System.Drawing.Point(464, 144)
        Me.lblBegin.Name = "lblBegin"
        Me.lblBegin.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblBegin.Size = New System.Drawing.Size(136, 20)
        Me.lblBegin.TabIndex = 10
        '
        'lblBeginCapt
        '
        Me.lblBeginCapt.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblBeginCapt.AutoSize = True
        Me.lblBeginCapt.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblBeginCapt.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblBeginCapt.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBeginCapt.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblBeginCapt.Location = New System.Drawing.Point(360, 144)
        Me.lblBeginCapt.Name = "lblBeginCapt"
        Me.lblBeginCapt.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblBeginCapt.Size = New System.Drawing.Size(101, 14)
        Me.lblBeginCapt.TabIndex = 9
        Me.lblBeginCapt.Text = "Begonnen:§00237§"
        '
        'lblTopicCapt
        '
        Me.lblTopicCapt.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblTopicCapt.AutoSize = True
        Me.lblTopicCapt.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblTopicCapt.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblTopicCapt.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTopicCapt.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblTopicCapt.Location = New System.Drawing.Point(360, 120)
        Me.lblTopicCapt.Name = "lblTopicCapt"
        Me.lblTopicCapt.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblTopicCapt.Size = New System.Drawing.Size(77, 14)
        Me.lblTopicCapt.TabIndex = 7
        Me.lblTopicCapt.Text = "Inhalt:§00238§"
        '
        'txtTopic
        '
        Me.txtTopic.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtTopic.BackColor = System.Drawing.SystemColors.Window
        Me.txtTopic.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtTopic.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.txtTopic.Location = New System.Drawing.Point(464, 120)
        Me.txtTopic.Name = "txtTopic"
        Me.txtTopic.ReadOnly = True
        Me.txtTopic.Size = New System.Drawing.Size(136, 20)
        Me.txtTopic.TabIndex = 8
        '
        'lvwCont
        '
        Me.lvwCont.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lvwCont.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.lvwCont.FullRowSelect = True
        Me.lvwCont.GridLines = True
        Me.lvwCont.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.lvwCont.HideSelection = False
        Me.lvwCont.Location = New System.Drawing.Point(16, 72)
        Me.lvwCont.MultiSelect = False
        Me.lvwCont.Name = "lvwCont"
        Me.lvwCont.Size = New System.Drawing.Size(329, 180)
        Me.lvwCont.TabIndex = 19
        Me.lvwCont.UseCompatibleStateImageBehavior = False
        Me.lvwCont.View = System.Windows.Forms.View.Details
        '
        'frmContUnit
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.BackColor = System.Drawing.SystemColors.Highlight
        Me.ClientSize = New System.Drawing.Size(618, 311)
        Me.Controls.Add(Me.lvwCont)
        Me.Controls.Add(Me.txtTopic)
        Me.Controls.Add(Me.lblTrainType)
        Me.Controls.Add(Me.lblnAbfStart)
        Me.Controls.Add(Me.lblProgress)
        Me.Controls.Add(Me.lblTimeSum)
        Me.Controls.Add(Me.lblCancel)
        Me.Controls.Add(Me.lblBegin)
        Me.Controls.Add(Me.lblTopicCapt)
        Me.Controls.Add(Me.cmdDelete)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.lblTrainTypeCapt)
        Me.Controls.Add(Me.lblInfo)
        Me.Controls.Add(Me.lblnAbfStartCapt)
        Me.Controls.Add(Me.lblProgressCapt)
        Me.Controls.Add(Me.lblTimeSumCapt)
        Me.Controls.Add(Me.lblCancelCapt)
        Me.Controls.Add(Me.lblBeginCapt)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.HelpButton = True
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(3, 22)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmContUnit"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = ""
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Public WithEvents lblTopicCapt As System.Windows.Forms.Label
    Friend WithEvents txtTopic As System.Windows.Forms.TextBox
    Friend WithEvents lvwCont As System.Windows.Forms.ListView
End Class
