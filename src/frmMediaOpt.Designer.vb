<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMediaOpt
    Inherits System.Windows.Forms.Form
#Region "Vom Windows Form-Designer generierter Code "
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        Try
            If Disposing Then
                If Not components Is Nothing Then
                    components.Dispose()
                End If
            End If
        Finally
            MyBase.Dispose(Disposing)
        End Try
    End Sub
    'Für Windows Form-Designer erforderlich
    Private components As System.ComponentModel.IContainer
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.cmdCancel = New System.Windows.Forms.Button
        Me.cmdOK = New System.Windows.Forms.Button
        Me.pnlAudioMisc = New System.Windows.Forms.Panel
        Me.chkShowManual = New System.Windows.Forms.CheckBox
        Me.chkSoundFromFil = New System.Windows.Forms.CheckBox
        Me.pnlAudioOscStyle = New System.Windows.Forms.Panel
        Me.chkShowDuration = New System.Windows.Forms.CheckBox
        Me.chkShowXAxis = New System.Windows.Forms.CheckBox
        Me.optOscStyleLine = New System.Windows.Forms.RadioButton
        Me.optOscStyleFill = New System.Windows.Forms.RadioButton
        Me.cboRecordingFormat = New System.Windows.Forms.ComboBox
        Me.cboAudioOptQuick = New System.Windows.Forms.ComboBox
        Me.cboRecordNormalize = New System.Windows.Forms.ComboBox
        Me.cboRecordCut = New System.Windows.Forms.ComboBox
        Me.cboRecordEnd = New System.Windows.Forms.ComboBox
        Me.lblRecordingFormat = New System.Windows.Forms.Label
        Me.chkAutoStartRecording = New System.Windows.Forms.CheckBox
        Me.lblRecordNormalize = New System.Windows.Forms.Label
        Me.lblRecordCut = New System.Windows.Forms.Label
        Me.chkMoveMarkAfterRecord = New System.Windows.Forms.CheckBox
        Me.cmdRecordNoise = New System.Windows.Forms.Button
        Me.lblRecordNoise = New System.Windows.Forms.Label
        Me.lblRecordEnd = New System.Windows.Forms.Label
        Me.lblSettingsAud = New System.Windows.Forms.Label
        Me.chkPlayBackRecording = New System.Windows.Forms.CheckBox
        Me.lblOscStyle = New System.Windows.Forms.Label
        Me.cboMicrophone = New System.Windows.Forms.ComboBox
        Me.lblMicrophone = New System.Windows.Forms.Label
        Me.txtGateWidth = New System.Windows.Forms.TextBox
        Me.lblGateWidth = New System.Windows.Forms.Label
        Me.txtNoise = New System.Windows.Forms.TextBox
        Me.lblNoise = New System.Windows.Forms.Label
        Me.lblGateWidthUnit = New System.Windows.Forms.Label
        Me.lblWavRecInfo2 = New System.Windows.Forms.Label
        Me.lblWavRecInfo1 = New System.Windows.Forms.Label
        Me.lblRecordingTitle = New System.Windows.Forms.Label
        Me.tabMediaOpt = New System.Windows.Forms.TabControl
        Me.tpgRecording = New System.Windows.Forms.TabPage
        Me.chkPlayBackOld = New System.Windows.Forms.CheckBox
        Me.tpgMicrophone = New System.Windows.Forms.TabPage
        Me.pnlAudioMisc.SuspendLayout()
        Me.pnlAudioOscStyle.SuspendLayout()
        Me.tabMediaOpt.SuspendLayout()
        Me.tpgRecording.SuspendLayout()
        Me.tpgMicrophone.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmdCancel
        '
        Me.cmdCancel.Anchor = (System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right)
        Me.cmdCancel.BackColor = System.Drawing.SystemColors.Control
        Me.cmdCancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCancel.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdCancel.Location = New System.Drawing.Point(384, 450)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdCancel.Size = New System.Drawing.Size(96, 25)
        Me.cmdCancel.TabIndex = 2
        Me.cmdCancel.Text = "&Abbrechen§09633§"
        Me.cmdCancel.UseVisualStyleBackColor = False
        '
        'cmdOK
        '
        Me.cmdOK.Anchor = (System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right)
        Me.cmdOK.BackColor = System.Drawing.SystemColors.Control
        Me.cmdOK.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdOK.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdOK.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdOK.Location = New System.Drawing.Point(280, 450)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdOK.Size = New System.Drawing.Size(96, 25)
        Me.cmdOK.TabIndex = 1
        Me.cmdOK.Text = "&OK§09634§"
        Me.cmdOK.UseVisualStyleBackColor = False
        '
        'pnlAudioMisc
        '
        Me.pnlAudioMisc.Controls.Add(Me.chkShowManual)
        Me.pnlAudioMisc.Controls.Add(Me.chkSoundFromFil)
        Me.pnlAudioMisc.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.pnlAudioMisc.Location = New System.Drawing.Point(8, 332)
        Me.pnlAudioMisc.Name = "pnlAudioMisc"
        Me.pnlAudioMisc.Size = New System.Drawing.Size(304, 44)
        Me.pnlAudioMisc.TabIndex = 17
        '
        'chkShowManual
        '
        Me.chkShowManual.AutoSize = True
        Me.chkShowManual.BackColor = System.Drawing.SystemColors.Highlight
        Me.chkShowManual.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkShowManual.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.chkShowManual.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.chkShowManual.Location = New System.Drawing.Point(8, 4)
        Me.chkShowManual.Name = "chkShowManual"
        Me.chkShowManual.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkShowManual.Size = New System.Drawing.Size(286, 18)
        Me.chkShowManual.TabIndex = 0
        Me.chkShowManual.Text = "Elemente zum manuellen Schneiden anzeigen§02192§"
        Me.chkShowManual.UseVisualStyleBackColor = False
        '
        'chkSoundFromFil
        '
        Me.chkSoundFromFil.AutoSize = True
        Me.chkSoundFromFil.BackColor = System.Drawing.SystemColors.Highlight
        Me.chkSoundFromFil.Checked = True
        Me.chkSoundFromFil.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkSoundFromFil.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkSoundFromFil.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.chkSoundFromFil.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.chkSoundFromFil.Location = New System.Drawing.Point(8, 24)
        Me.chkSoundFromFil.Name = "chkSoundFromFil"
        Me.chkSoundFromFil.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkSoundFromFil.Size = New System.Drawing.Size(278, 18)
        Me.chkSoundFromFil.TabIndex = 1
        Me.chkSoundFromFil.Text = "Vorhandene Audio-Dateien sofort abspielen§02204§"
        Me.chkSoundFromFil.UseVisualStyleBackColor = False
        '
        'pnlAudioOscStyle
        '
        Me.pnlAudioOscStyle.Controls.Add(Me.chkShowDuration)
        Me.pnlAudioOscStyle.Controls.Add(Me.chkShowXAxis)
        Me.pnlAudioOscStyle.Controls.Add(Me.optOscStyleLine)
        Me.pnlAudioOscStyle.Controls.Add(Me.optOscStyleFill)
        Me.pnlAudioOscStyle.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.pnlAudioOscStyle.Location = New System.Drawing.Point(8, 284)
        Me.pnlAudioOscStyle.Name = "pnlAudioOscStyle"
        Me.pnlAudioOscStyle.Size = New System.Drawing.Size(304, 48)
        Me.pnlAudioOscStyle.TabIndex = 16
        '
        'chkShowDuration
        '
        Me.chkShowDuration.AutoSize = True
        Me.chkShowDuration.BackColor = System.Drawing.SystemColors.Highlight
        Me.chkShowDuration.Checked = True
        Me.chkShowDuration.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkShowDuration.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkShowDuration.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.chkShowDuration.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.chkShowDuration.Location = New System.Drawing.Point(144, 24)
        Me.chkShowDuration.Name = "chkShowDuration"
        Me.chkShowDuration.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkShowDuration.Size = New System.Drawing.Size(132, 18)
        Me.chkShowDuration.TabIndex = 3
        Me.chkShowDuration.Text = "Abspieldauer§02188§"
        Me.chkShowDuration.UseVisualStyleBackColor = False
        '
        'chkShowXAxis
        '
        Me.chkShowXAxis.AutoSize = True
        Me.chkShowXAxis.BackColor = System.Drawing.SystemColors.Highlight
        Me.chkShowXAxis.Checked = True
        Me.chkShowXAxis.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkShowXAxis.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkShowXAxis.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.chkShowXAxis.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.chkShowXAxis.Location = New System.Drawing.Point(144, 4)
        Me.chkShowXAxis.Name = "chkShowXAxis"
        Me.chkShowXAxis.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkShowXAxis.Size = New System.Drawing.Size(111, 18)
        Me.chkShowXAxis.TabIndex = 2
        Me.chkShowXAxis.Text = "&X-Achse§02189§"
        Me.chkShowXAxis.UseVisualStyleBackColor = False
        '
        'optOscStyleLine
        '
        Me.optOscStyleLine.AutoSize = True
        Me.optOscStyleLine.BackColor = System.Drawing.SystemColors.Highlight
        Me.optOscStyleLine.Checked = True
        Me.optOscStyleLine.Cursor = System.Windows.Forms.Cursors.Default
        Me.optOscStyleLine.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.optOscStyleLine.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.optOscStyleLine.Location = New System.Drawing.Point(8, 4)
        Me.optOscStyleLine.Name = "optOscStyleLine"
        Me.optOscStyleLine.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optOscStyleLine.Size = New System.Drawing.Size(115, 18)
        Me.optOscStyleLine.TabIndex = 0
        Me.optOscStyleLine.TabStop = True
        Me.optOscStyleLine.Text = "Als &Kurve§02201§"
        Me.optOscStyleLine.UseVisualStyleBackColor = False
        '
        'optOscStyleFill
        '
        Me.optOscStyleFill.AutoSize = True
        Me.optOscStyleFill.BackColor = System.Drawing.SystemColors.Highlight
        Me.optOscStyleFill.Cursor = System.Windows.Forms.Cursors.Default
        Me.optOscStyleFill.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.optOscStyleFill.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.optOscStyleFill.Location = New System.Drawing.Point(8, 24)
        Me.optOscStyleFill.Name = "optOscStyleFill"
        Me.optOscStyleFill.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optOscStyleFill.Size = New System.Drawing.Size(138, 18)
        Me.optOscStyleFill.TabIndex = 1
        Me.optOscStyleFill.TabStop = True
        Me.optOscStyleFill.Text = "Als &Fläche{{-}}§02202§"
        Me.optOscStyleFill.UseVisualStyleBackColor = False
        '
        'cboRecordingFormat
        '
        Me.cboRecordingFormat.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboRecordingFormat.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.cboRecordingFormat.FormattingEnabled = True
        Me.cboRecordingFormat.Location = New System.Drawing.Point(160, 145)
        Me.cboRecordingFormat.Name = "cboRecordingFormat"
        Me.cboRecordingFormat.Size = New System.Drawing.Size(280, 22)
        Me.cboRecordingFormat.TabIndex = 10
        '
        'cboAudioOptQuick
        '
        Me.cboAudioOptQuick.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboAudioOptQuick.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboAudioOptQuick.FormattingEnabled = True
        Me.cboAudioOptQuick.Location = New System.Drawing.Point(160, 45)
        Me.cboAudioOptQuick.Name = "cboAudioOptQuick"
        Me.cboAudioOptQuick.Size = New System.Drawing.Size(280, 22)
        Me.cboAudioOptQuick.TabIndex = 2
        '
        'cboRecordNormalize
        '
        Me.cboRecordNormalize.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboRecordNormalize.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.cboRecordNormalize.FormattingEnabled = True
        Me.cboRecordNormalize.Location = New System.Drawing.Point(160, 121)
        Me.cboRecordNormalize.Name = "cboRecordNormalize"
        Me.cboRecordNormalize.Size = New System.Drawing.Size(280, 22)
        Me.cboRecordNormalize.TabIndex = 8
        '
        'cboRecordCut
        '
        Me.cboRecordCut.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboRecordCut.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.cboRecordCut.FormattingEnabled = True
        Me.cboRecordCut.Location = New System.Drawing.Point(160, 97)
        Me.cboRecordCut.Name = "cboRecordCut"
        Me.cboRecordCut.Size = New System.Drawing.Size(280, 22)
        Me.cboRecordCut.TabIndex = 6
        '
        'cboRecordEnd
        '
        Me.cboRecordEnd.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboRecordEnd.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.cboRecordEnd.FormattingEnabled = True
        Me.cboRecordEnd.Location = New System.Drawing.Point(160, 73)
        Me.cboRecordEnd.Name = "cboRecordEnd"
        Me.cboRecordEnd.Size = New System.Drawing.Size(280, 22)
        Me.cboRecordEnd.TabIndex = 4
        '
        'lblRecordingFormat
        '
        Me.lblRecordingFormat.AutoSize = True
        Me.lblRecordingFormat.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.lblRecordingFormat.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblRecordingFormat.Location = New System.Drawing.Point(16, 148)
        Me.lblRecordingFormat.Name = "lblRecordingFormat"
        Me.lblRecordingFormat.Size = New System.Drawing.Size(170, 14)
        Me.lblRecordingFormat.TabIndex = 9
        Me.lblRecordingFormat.Text = "Aufnahme speichern als:§02191§"
        '
        'chkAutoStartRecording
        '
        Me.chkAutoStartRecording.AutoSize = True
        Me.chkAutoStartRecording.BackColor = System.Drawing.SystemColors.Highlight
        Me.chkAutoStartRecording.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkAutoStartRecording.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.chkAutoStartRecording.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.chkAutoStartRecording.Location = New System.Drawing.Point(16, 212)
        Me.chkAutoStartRecording.Name = "chkAutoStartRecording"
        Me.chkAutoStartRecording.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkAutoStartRecording.Size = New System.Drawing.Size(372, 18)
        Me.chkAutoStartRecording.TabIndex = 13
        Me.chkAutoStartRecording.Text = "... und sofort die nächste Aufnahme starten ('Aufnahme-Serie')§02193§"
        Me.chkAutoStartRecording.UseVisualStyleBackColor = False
        '
        'lblRecordNormalize
        '
        Me.lblRecordNormalize.AutoSize = True
        Me.lblRecordNormalize.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.lblRecordNormalize.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblRecordNormalize.Location = New System.Drawing.Point(16, 124)
        Me.lblRecordNormalize.Name = "lblRecordNormalize"
        Me.lblRecordNormalize.Size = New System.Drawing.Size(170, 14)
        Me.lblRecordNormalize.TabIndex = 7
        Me.lblRecordNormalize.Text = "Lautstärke normalisieren:§02194§"
        '
        'lblRecordCut
        '
        Me.lblRecordCut.AutoSize = True
        Me.lblRecordCut.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.lblRecordCut.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblRecordCut.Location = New System.Drawing.Point(16, 100)
        Me.lblRecordCut.Name = "lblRecordCut"
        Me.lblRecordCut.Size = New System.Drawing.Size(155, 14)
        Me.lblRecordCut.TabIndex = 5
        Me.lblRecordCut.Text = "Aufnahme schneiden:§02195§"
        '
        'chkMoveMarkAfterRecord
        '
        Me.chkMoveMarkAfterRecord.AutoSize = True
        Me.chkMoveMarkAfterRecord.BackColor = System.Drawing.SystemColors.Highlight
        Me.chkMoveMarkAfterRecord.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkMoveMarkAfterRecord.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.chkMoveMarkAfterRecord.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.chkMoveMarkAfterRecord.Location = New System.Drawing.Point(16, 192)
        Me.chkMoveMarkAfterRecord.Name = "chkMoveMarkAfterRecord"
        Me.chkMoveMarkAfterRecord.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkMoveMarkAfterRecord.Size = New System.Drawing.Size(348, 18)
        Me.chkMoveMarkAfterRecord.TabIndex = 12
        Me.chkMoveMarkAfterRecord.Text = "Nach der Aufnahme sofort zum nächsten Textteil springen§02196§"
        Me.chkMoveMarkAfterRecord.UseVisualStyleBackColor = False
        '
        'cmdRecordNoise
        '
        Me.cmdRecordNoise.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdRecordNoise.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.cmdRecordNoise.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdRecordNoise.Location = New System.Drawing.Point(222, 133)
        Me.cmdRecordNoise.Name = "cmdRecordNoise"
        Me.cmdRecordNoise.Size = New System.Drawing.Size(130, 22)
        Me.cmdRecordNoise.TabIndex = 6
        Me.cmdRecordNoise.Text = "Neue Messung§09635§"
        Me.cmdRecordNoise.UseVisualStyleBackColor = False
        '
        'lblRecordNoise
        '
        Me.lblRecordNoise.AutoSize = True
        Me.lblRecordNoise.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
        Me.lblRecordNoise.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblRecordNoise.Location = New System.Drawing.Point(16, 16)
        Me.lblRecordNoise.Name = "lblRecordNoise"
        Me.lblRecordNoise.Size = New System.Drawing.Size(112, 16)
        Me.lblRecordNoise.TabIndex = 0
        Me.lblRecordNoise.Text = "Mikrofon§09636§"
        '
        'lblRecordEnd
        '
        Me.lblRecordEnd.AutoSize = True
        Me.lblRecordEnd.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.lblRecordEnd.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblRecordEnd.Location = New System.Drawing.Point(16, 76)
        Me.lblRecordEnd.Name = "lblRecordEnd"
        Me.lblRecordEnd.Size = New System.Drawing.Size(147, 14)
        Me.lblRecordEnd.TabIndex = 3
        Me.lblRecordEnd.Text = "Ende der Aufnahme:§02199§"
        '
        'lblSettingsAud
        '
        Me.lblSettingsAud.AutoSize = True
        Me.lblSettingsAud.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblSettingsAud.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSettingsAud.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSettingsAud.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblSettingsAud.Location = New System.Drawing.Point(16, 48)
        Me.lblSettingsAud.Name = "lblSettingsAud"
        Me.lblSettingsAud.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSettingsAud.Size = New System.Drawing.Size(139, 14)
        Me.lblSettingsAud.TabIndex = 1
        Me.lblSettingsAud.Text = "Kurzeinstellung:§02200§"
        '
        'chkPlayBackRecording
        '
        Me.chkPlayBackRecording.AutoSize = True
        Me.chkPlayBackRecording.BackColor = System.Drawing.SystemColors.Highlight
        Me.chkPlayBackRecording.Checked = True
        Me.chkPlayBackRecording.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkPlayBackRecording.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkPlayBackRecording.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.chkPlayBackRecording.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.chkPlayBackRecording.Location = New System.Drawing.Point(16, 172)
        Me.chkPlayBackRecording.Name = "chkPlayBackRecording"
        Me.chkPlayBackRecording.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkPlayBackRecording.Size = New System.Drawing.Size(372, 18)
        Me.chkPlayBackRecording.TabIndex = 11
        Me.chkPlayBackRecording.Text = "&Neue Aufnahme automatisch nach einer Sekunde wiedergeben§02203§"
        Me.chkPlayBackRecording.UseVisualStyleBackColor = False
        '
        'lblOscStyle
        '
        Me.lblOscStyle.AutoSize = True
        Me.lblOscStyle.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblOscStyle.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblOscStyle.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
        Me.lblOscStyle.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblOscStyle.Location = New System.Drawing.Point(16, 256)
        Me.lblOscStyle.Name = "lblOscStyle"
        Me.lblOscStyle.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblOscStyle.Size = New System.Drawing.Size(316, 16)
        Me.lblOscStyle.TabIndex = 15
        Me.lblOscStyle.Text = "Darstellung der Aufnahme und Sonstiges§02205§"
        '
        'cboMicrophone
        '
        Me.cboMicrophone.BackColor = System.Drawing.SystemColors.Window
        Me.cboMicrophone.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboMicrophone.DropDownHeight = 240
        Me.cboMicrophone.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboMicrophone.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboMicrophone.FormattingEnabled = True
        Me.cboMicrophone.IntegralHeight = False
        Me.cboMicrophone.Location = New System.Drawing.Point(176, 108)
        Me.cboMicrophone.Name = "cboMicrophone"
        Me.cboMicrophone.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboMicrophone.Size = New System.Drawing.Size(240, 22)
        Me.cboMicrophone.TabIndex = 3
        '
        'lblMicrophone
        '
        Me.lblMicrophone.AutoSize = True
        Me.lblMicrophone.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblMicrophone.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblMicrophone.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMicrophone.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblMicrophone.Location = New System.Drawing.Point(16, 112)
        Me.lblMicrophone.Name = "lblMicrophone"
        Me.lblMicrophone.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblMicrophone.Size = New System.Drawing.Size(158, 14)
        Me.lblMicrophone.TabIndex = 2
        Me.lblMicrophone.Text = "Bevorzugtes Mikrofon:§09637§"
        '
        'txtGateWidth
        '
        Me.txtGateWidth.AcceptsReturn = True
        Me.txtGateWidth.BackColor = System.Drawing.SystemColors.Window
        Me.txtGateWidth.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtGateWidth.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtGateWidth.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtGateWidth.Location = New System.Drawing.Point(176, 158)
        Me.txtGateWidth.MaxLength = 3
        Me.txtGateWidth.Name = "txtGateWidth"
        Me.txtGateWidth.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtGateWidth.Size = New System.Drawing.Size(40, 20)
        Me.txtGateWidth.TabIndex = 8
        Me.txtGateWidth.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblGateWidth
        '
        Me.lblGateWidth.AutoSize = True
        Me.lblGateWidth.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblGateWidth.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblGateWidth.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblGateWidth.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblGateWidth.Location = New System.Drawing.Point(16, 160)
        Me.lblGateWidth.Name = "lblGateWidth"
        Me.lblGateWidth.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblGateWidth.Size = New System.Drawing.Size(276, 14)
        Me.lblGateWidth.TabIndex = 7
        Me.lblGateWidth.Text = "Aufnahme beenden nach: {{X Sekunden Stille}}§09638§"
        '
        'txtNoise
        '
        Me.txtNoise.AcceptsReturn = True
        Me.txtNoise.BackColor = System.Drawing.SystemColors.Window
        Me.txtNoise.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtNoise.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNoise.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtNoise.Location = New System.Drawing.Point(176, 134)
        Me.txtNoise.MaxLength = 6
        Me.txtNoise.Name = "txtNoise"
        Me.txtNoise.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtNoise.Size = New System.Drawing.Size(40, 20)
        Me.txtNoise.TabIndex = 5
        Me.txtNoise.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblNoise
        '
        Me.lblNoise.AutoSize = True
        Me.lblNoise.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblNoise.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblNoise.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNoise.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblNoise.Location = New System.Drawing.Point(16, 136)
        Me.lblNoise.Name = "lblNoise"
        Me.lblNoise.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblNoise.Size = New System.Drawing.Size(186, 14)
        Me.lblNoise.TabIndex = 4
        Me.lblNoise.Text = "Rauschpegel des Mikrofons:§09639§"
        '
        'lblGateWidthUnit
        '
        Me.lblGateWidthUnit.AutoSize = True
        Me.lblGateWidthUnit.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblGateWidthUnit.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblGateWidthUnit.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblGateWidthUnit.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblGateWidthUnit.Location = New System.Drawing.Point(224, 160)
        Me.lblGateWidthUnit.Name = "lblGateWidthUnit"
        Me.lblGateWidthUnit.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblGateWidthUnit.Size = New System.Drawing.Size(266, 14)
        Me.lblGateWidthUnit.TabIndex = 9
        Me.lblGateWidthUnit.Text = "{{Aufnahme beenden nach:}} Sekunden Stille§09640§"
        '
        'lblWavRecInfo2
        '
        Me.lblWavRecInfo2.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblWavRecInfo2.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblWavRecInfo2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblWavRecInfo2.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblWavRecInfo2.Location = New System.Drawing.Point(16, 189)
        Me.lblWavRecInfo2.Name = "lblWavRecInfo2"
        Me.lblWavRecInfo2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblWavRecInfo2.Size = New System.Drawing.Size(424, 70)
        Me.lblWavRecInfo2.TabIndex = 10
        Me.lblWavRecInfo2.Text = "#"
        '
        'lblWavRecInfo1
        '
        Me.lblWavRecInfo1.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblWavRecInfo1.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblWavRecInfo1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblWavRecInfo1.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblWavRecInfo1.Location = New System.Drawing.Point(16, 48)
        Me.lblWavRecInfo1.Name = "lblWavRecInfo1"
        Me.lblWavRecInfo1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblWavRecInfo1.Size = New System.Drawing.Size(424, 56)
        Me.lblWavRecInfo1.TabIndex = 1
        Me.lblWavRecInfo1.Text = "#"
        '
        'lblRecordingTitle
        '
        Me.lblRecordingTitle.AutoSize = True
        Me.lblRecordingTitle.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
        Me.lblRecordingTitle.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblRecordingTitle.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.lblRecordingTitle.Location = New System.Drawing.Point(16, 16)
        Me.lblRecordingTitle.Name = "lblRecordingTitle"
        Me.lblRecordingTitle.Size = New System.Drawing.Size(158, 16)
        Me.lblRecordingTitle.TabIndex = 0
        Me.lblRecordingTitle.Text = "Audioaufnahme§09641§"
        '
        'tabMediaOpt
        '
        Me.tabMediaOpt.Controls.Add(Me.tpgRecording)
        Me.tabMediaOpt.Controls.Add(Me.tpgMicrophone)
        Me.tabMediaOpt.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.tabMediaOpt.Location = New System.Drawing.Point(16, 16)
        Me.tabMediaOpt.Name = "tabMediaOpt"
        Me.tabMediaOpt.SelectedIndex = 0
        Me.tabMediaOpt.Size = New System.Drawing.Size(468, 417)
        Me.tabMediaOpt.TabIndex = 0
        '
        'tpgRecording
        '
        Me.tpgRecording.BackColor = System.Drawing.SystemColors.Highlight
        Me.tpgRecording.Controls.Add(Me.chkPlayBackOld)
        Me.tpgRecording.Controls.Add(Me.cboRecordEnd)
        Me.tpgRecording.Controls.Add(Me.cboRecordCut)
        Me.tpgRecording.Controls.Add(Me.cboRecordNormalize)
        Me.tpgRecording.Controls.Add(Me.cboRecordingFormat)
        Me.tpgRecording.Controls.Add(Me.cboAudioOptQuick)
        Me.tpgRecording.Controls.Add(Me.lblRecordingTitle)
        Me.tpgRecording.Controls.Add(Me.lblOscStyle)
        Me.tpgRecording.Controls.Add(Me.chkPlayBackRecording)
        Me.tpgRecording.Controls.Add(Me.lblSettingsAud)
        Me.tpgRecording.Controls.Add(Me.lblRecordEnd)
        Me.tpgRecording.Controls.Add(Me.chkMoveMarkAfterRecord)
        Me.tpgRecording.Controls.Add(Me.lblRecordCut)
        Me.tpgRecording.Controls.Add(Me.lblRecordNormalize)
        Me.tpgRecording.Controls.Add(Me.chkAutoStartRecording)
        Me.tpgRecording.Controls.Add(Me.lblRecordingFormat)
        Me.tpgRecording.Controls.Add(Me.pnlAudioMisc)
        Me.tpgRecording.Controls.Add(Me.pnlAudioOscStyle)
        Me.tpgRecording.Location = New System.Drawing.Point(4, 23)
        Me.tpgRecording.Name = "tpgRecording"
        Me.tpgRecording.Padding = New System.Windows.Forms.Padding(3)
        Me.tpgRecording.Size = New System.Drawing.Size(460, 390)
        Me.tpgRecording.TabIndex = 0
        Me.tpgRecording.Text = "Audioaufnahme§09712§"
        '
        'chkPlayBackOld
        '
        Me.chkPlayBackOld.AutoSize = True
        Me.chkPlayBackOld.BackColor = System.Drawing.SystemColors.Highlight
        Me.chkPlayBackOld.Checked = True
        Me.chkPlayBackOld.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkPlayBackOld.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkPlayBackOld.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.chkPlayBackOld.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.chkPlayBackOld.Location = New System.Drawing.Point(56, 232)
        Me.chkPlayBackOld.Name = "chkPlayBackOld"
        Me.chkPlayBackOld.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkPlayBackOld.Size = New System.Drawing.Size(296, 18)
        Me.chkPlayBackOld.TabIndex = 14
        Me.chkPlayBackOld.Text = "&Alte Vertonung direkt vor der Aufnahme wiedergeben§§"
        Me.chkPlayBackOld.UseVisualStyleBackColor = False
        Me.chkPlayBackOld.Visible = False
        '
        'tpgMicrophone
        '
        Me.tpgMicrophone.BackColor = System.Drawing.SystemColors.Highlight
        Me.tpgMicrophone.Controls.Add(Me.cmdRecordNoise)
        Me.tpgMicrophone.Controls.Add(Me.txtNoise)
        Me.tpgMicrophone.Controls.Add(Me.cboMicrophone)
        Me.tpgMicrophone.Controls.Add(Me.txtGateWidth)
        Me.tpgMicrophone.Controls.Add(Me.lblRecordNoise)
        Me.tpgMicrophone.Controls.Add(Me.lblGateWidthUnit)
        Me.tpgMicrophone.Controls.Add(Me.lblWavRecInfo2)
        Me.tpgMicrophone.Controls.Add(Me.lblNoise)
        Me.tpgMicrophone.Controls.Add(Me.lblWavRecInfo1)
        Me.tpgMicrophone.Controls.Add(Me.lblGateWidth)
        Me.tpgMicrophone.Controls.Add(Me.lblMicrophone)
        Me.tpgMicrophone.Location = New System.Drawing.Point(4, 23)
        Me.tpgMicrophone.Name = "tpgMicrophone"
        Me.tpgMicrophone.Padding = New System.Windows.Forms.Padding(3)
        Me.tpgMicrophone.Size = New System.Drawing.Size(460, 390)
        Me.tpgMicrophone.TabIndex = 1
        Me.tpgMicrophone.Text = "Mikrofon§09713§"
        '
        'frmMediaOpt
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(504, 496)
        Me.Controls.Add(Me.tabMediaOpt)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdOK)
        Me.ForeColor = System.Drawing.SystemColors.WindowText
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.HelpButton = True
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmMediaOpt"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.pnlAudioMisc.ResumeLayout(False)
        Me.pnlAudioMisc.PerformLayout()
        Me.pnlAudioOscStyle.ResumeLayout(False)
        Me.pnlAudioOscStyle.PerformLayout()
        Me.tabMediaOpt.ResumeLayout(False)
        Me.tpgRecording.ResumeLayout(False)
        Me.tpgRecording.PerformLayout()
        Me.tpgMicrophone.ResumeLayout(False)
        Me.tpgMicrophone.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Public WithEvents cmdCancel As System.Windows.Forms.Button
    Public WithEvents cmdOK As System.Windows.Forms.Button
    Friend WithEvents pnlAudioMisc As System.Windows.Forms.Panel
    Public WithEvents chkShowManual As System.Windows.Forms.CheckBox
    Public WithEvents chkSoundFromFil As System.Windows.Forms.CheckBox
    Friend WithEvents pnlAudioOscStyle As System.Windows.Forms.Panel
    Public WithEvents chkShowDuration As System.Windows.Forms.CheckBox
    Public WithEvents chkShowXAxis As System.Windows.Forms.CheckBox
    Public WithEvents optOscStyleLine As System.Windows.Forms.RadioButton
    Public WithEvents optOscStyleFill As System.Windows.Forms.RadioButton
    Friend WithEvents cboRecordingFormat As System.Windows.Forms.ComboBox
    Friend WithEvents cboAudioOptQuick As System.Windows.Forms.ComboBox
    Friend WithEvents cboRecordNormalize As System.Windows.Forms.ComboBox
    Friend WithEvents cboRecordCut As System.Windows.Forms.ComboBox
    Friend WithEvents cboRecordEnd As System.Windows.Forms.ComboBox
    Friend WithEvents lblRecordingFormat As System.Windows.Forms.Label
    Public WithEvents chkAutoStartRecording As System.Windows.Forms.CheckBox
    Friend WithEvents lblRecordNormalize As System.Windows.Forms.Label
    Friend WithEvents lblRecordCut As System.Windows.Forms.Label
    Public WithEvents chkMoveMarkAfterRecord As System.Windows.Forms.CheckBox
    Friend WithEvents cmdRecordNoise As System.Windows.Forms.Button
    Friend WithEvents lblRecordNoise As System.Windows.Forms.Label
    Friend WithEvents lblRecordEnd As System.Windows.Forms.Label
    Public WithEvents lblSettingsAud As System.Windows.Forms.Label
    Public WithEvents chkPlayBackRecording As System.Windows.Forms.CheckBox
    Public WithEvents lblOscStyle As System.Windows.Forms.Label
    Public WithEvents cboMicrophone As System.Windows.Forms.ComboBox
    Public WithEvents lblMicrophone As System.Windows.Forms.Label
    Public WithEvents txtGateWidth As System.Windows.Forms.TextBox
    Public WithEvents lblGateWidth As System.Windows.Forms.Label
    Public WithEvents txtNoise As System.Windows.Forms.TextBox
    Public WithEvents lblNoise As System.Windows.Forms.Label
    Public WithEvents lblGateWidthUnit As System.Windows.Forms.Label
    Public WithEvents lblWavRecInfo2 As System.Windows.Forms.Label
    Public WithEvents lblWavRecInfo1 As System.Windows.Forms.Label
    Friend WithEvents lblRecordingTitle As System.Windows.Forms.Label
    Friend WithEvents tabMediaOpt As System.Windows.Forms.TabControl
    Friend WithEvents tpgRecording As System.Windows.Forms.TabPage
    Friend WithEvents tpgMicrophone As System.Windows.Forms.TabPage
    Public WithEvents chkPlayBackOld As System.Windows.Forms.CheckBox
#End Region
End Class
