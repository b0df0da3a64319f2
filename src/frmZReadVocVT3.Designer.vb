<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmZReadVocVT3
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

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.cmdStart = New System.Windows.Forms.Button()
        Me.txtError = New System.Windows.Forms.TextBox()
        Me.lblStatus = New System.Windows.Forms.Label()
        Me.cmdStartGruWo = New System.Windows.Forms.Button()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.SuspendLayout()
        '
        'cmdStart
        '
        Me.cmdStart.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.cmdStart.Location = New System.Drawing.Point(16, 16)
        Me.cmdStart.Name = "cmdStart"
        Me.cmdStart.Size = New System.Drawing.Size(504, 24)
        Me.cmdStart.TabIndex = 0
        Me.cmdStart.Text = "Excel-Tabellen Idioms, NSL-Bu/En/Fr/It/Sp und RLW-En/Fr/It/Sp in Vokabeldateien u" & _
            "mwandeln§§§§"
        Me.cmdStart.UseVisualStyleBackColor = True
        '
        'txtError
        '
        Me.txtError.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.txtError.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.txtError.Location = New System.Drawing.Point(16, 104)
        Me.txtError.Multiline = True
        Me.txtError.Name = "txtError"
        Me.txtError.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtError.Size = New System.Drawing.Size(749, 407)
        Me.txtError.TabIndex = 1
        '
        'lblStatus
        '
        Me.lblStatus.AutoSize = True
        Me.lblStatus.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.lblStatus.Location = New System.Drawing.Point(528, 32)
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.Size = New System.Drawing.Size(50, 14)
        Me.lblStatus.TabIndex = 2
        Me.lblStatus.Text = "Bereit.§09725§"
        '
        'cmdStartGruWo
        '
        Me.cmdStartGruWo.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.cmdStartGruWo.Location = New System.Drawing.Point(16, 40)
        Me.cmdStartGruWo.Name = "cmdStartGruWo"
        Me.cmdStartGruWo.Size = New System.Drawing.Size(504, 56)
        Me.cmdStartGruWo.TabIndex = 3
        Me.cmdStartGruWo.Text = "#"
        Me.cmdStartGruWo.UseVisualStyleBackColor = True
        '
        'frmZReadVocVT3
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(784, 530)
        Me.Controls.Add(Me.cmdStartGruWo)
        Me.Controls.Add(Me.lblStatus)
        Me.Controls.Add(Me.txtError)
        Me.Controls.Add(Me.cmdStart)
        Me.Name = "frmZReadVocVT3"
        Me.ShowIcon = False
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents cmdStart As System.Windows.Forms.Button
    Friend WithEvents txtError As System.Windows.Forms.TextBox
    Friend WithEvents lblStatus As System.Windows.Forms.Label
    Friend WithEvents cmdStartGruWo As System.Windows.Forms.Button
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
End Class
