Option Strict On
Option Explicit On 
Imports VB = Microsoft.VisualBasic
Partial Friend Class frmOptions
	Inherits System.Windows.Forms.Form
	<System.Diagnostics.DebuggerStepThrough()> _
	Private Sub InitializeComponentPart6()
		'
		'txtSpellMisMax
		'
		Me.txtSpellMisMax.Name = "txtSpellMisMax"
		Me.txtSpellMisMax.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtSpellMisMax.Size = New System.Drawing.Size(33, 20)
		Me.txtSpellMisMax.TabIndex = 30
		Me.txtSpellMisMax.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'txtSpellMisMin
		'
		Me.txtSpellMisMin.AcceptsReturn = True
		Me.txtSpellMisMin.BackColor = System.Drawing.SystemColors.Window
		Me.txtSpellMisMin.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtSpellMisMin.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtSpellMisMin.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtSpellMisMin.Location = New System.Drawing.Point(368, 196)
		Me.txtSpellMisMin.MaxLength = 5
		Me.txtSpellMisMin.Name = "txtSpellMisMin"
		Me.txtSpellMisMin.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtSpellMisMin.Size = New System.Drawing.Size(33, 20)
		Me.txtSpellMisMin.TabIndex = 28
		Me.txtSpellMisMin.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'cboMisCountFirst
		'
		Me.cboMisCountFirst.BackColor = System.Drawing.SystemColors.Window
		Me.cboMisCountFirst.Cursor = System.Windows.Forms.Cursors.Default
		Me.cboMisCountFirst.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cboMisCountFirst.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cboMisCountFirst.ForeColor = System.Drawing.SystemColors.WindowText
		Me.cboMisCountFirst.FormattingEnabled = True
		Me.cboMisCountFirst.Location = New System.Drawing.Point(16, 320)
		Me.cboMisCountFirst.Name = "cboMisCountFirst"
		Me.cboMisCountFirst.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cboMisCountFirst.Size = New System.Drawing.Size(176, 22)
		Me.cboMisCountFirst.TabIndex = 16
		'
		'chkBreakGong
		'
		Me.chkBreakGong.AutoSize = True
		Me.chkBreakGong.BackColor = System.Drawing.SystemColors.Highlight
		Me.chkBreakGong.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkBreakGong.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkBreakGong.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.chkBreakGong.Location = New System.Drawing.Point(16, 96)
		Me.chkBreakGong.Name = "chkBreakGong"
		Me.chkBreakGong.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkBreakGong.Size = New System.Drawing.Size(193, 18)
		Me.chkBreakGong.TabIndex = 6
		Me.chkBreakGong.Text = "Signal am &Ende der Pause§02553§"
		Me.chkBreakGong.UseVisualStyleBackColor = False
		'
		'chkMixMain
		'
		Me.chkMixMain.AutoSize = True
		Me.chkMixMain.BackColor = System.Drawing.SystemColors.Highlight
		Me.chkMixMain.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkMixMain.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkMixMain.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.chkMixMain.Location = New System.Drawing.Point(352, 220)
		Me.chkMixMain.Name = "chkMixMain"
		Me.chkMixMain.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkMixMain.Size = New System.Drawing.Size(287, 18)
		Me.chkMixMain.TabIndex = 32
		Me.chkMixMain.Text = "&Reihenfolge tauschen bei mehreren Begriffen§02554§"
		Me.chkMixMain.UseVisualStyleBackColor = False
		Me.chkMixMain.Visible = False
		'
		'chkSysChangeSave
		'
		Me.chkSysChangeSave.AutoSize = True
		Me.chkSysChangeSave.BackColor = System.Drawing.SystemColors.Highlight
		Me.chkSysChangeSave.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkSysChangeSave.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkSysChangeSave.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.chkSysChangeSave.Location = New System.Drawing.Point(16, 228)
		Me.chkSysChangeSave.Name = "chkSysChangeSave"
		Me.chkSysChangeSave.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkSysChangeSave.Size = New System.Drawing.Size(256, 18)
		Me.chkSysChangeSave.TabIndex = 12
		Me.chkSysChangeSave.Text = "Angepasste Lernsysteme a&bspeichern§02556§"
		Me.chkSysChangeSave.UseVisualStyleBackColor = False
		'
		'chkSysChangeShow
		'
		Me.chkSysChangeShow.AutoSize = True
		Me.chkSysChangeShow.BackColor = System.Drawing.SystemColors.Highlight
		Me.chkSysChangeShow.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkSysChangeShow.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkSysChangeShow.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.chkSysChangeShow.Location = New System.Drawing.Point(16, 206)
		Me.chkSysChangeShow.Name = "chkSysChangeShow"
		Me.chkSysChangeShow.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkSysChangeShow.Size = New System.Drawing.Size(260, 18)
		Me.chkSysChangeShow.TabIndex = 11
		Me.chkSysChangeShow.Text = "Lernsystem-&Änderung sichtbar machen§02557§"
		Me.chkSysChangeShow.UseVisualStyleBackColor = False
		'
		'chkSysChange
		'
		Me.chkSysChange.AutoSize = True
		Me.chkSysChange.BackColor = System.Drawing.SystemColors.Highlight
		Me.chkSysChange.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkSysChange.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkSysChange.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.chkSysChange.Location = New System.Drawing.Point(16, 166)
		Me.chkSysChange.Name = "chkSysChange"
		Me.chkSysChange.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkSysChange.Size = New System.Drawing.Size(291, 18)
		Me.chkSysChange.TabIndex = 8
		Me.chkSysChange.Text = "Lernsystem &während des Trainings anpassen§02558§"
		Me.chkSysChange.UseVisualStyleBackColor = False
		'
		'chkBreakOn
		'
		Me.chkBreakOn.AutoSize = True
		Me.chkBreakOn.BackColor = System.Drawing.SystemColors.Highlight
		Me.chkBreakOn.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkBreakOn.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkBreakOn.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.chkBreakOn.Location = New System.Drawing.Point(16, 48)
		Me.chkBreakOn.Name = "chkBreakOn"
		Me.chkBreakOn.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkBreakOn.Size = New System.Drawing.Size(319, 18)
		Me.chkBreakOn.TabIndex = 1
		Me.chkBreakOn.Text = "Lern&pausen vorschlagen nach jeweils {{X Minuten}}§02559§"
		Me.chkBreakOn.UseVisualStyleBackColor = False
		'
		'cboWindowMaximize
		'
		Me.cboWindowMaximize.BackColor = System.Drawing.SystemColors.Window
		Me.cboWindowMaximize.Cursor = System.Windows.Forms.Cursors.Default
		Me.cboWindowMaximize.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cboWindowMaximize.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cboWindowMaximize.ForeColor = System.Drawing.SystemColors.WindowText
		Me.cboWindowMaximize.FormattingEnabled = True
		Me.cboWindowMaximize.Location = New System.Drawing.Point(352, 148)
		Me.cboWindowMaximize.Name = "cboWindowMaximize"
		Me.cboWindowMaximize.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cboWindowMaximize.Size = New System.Drawing.Size(176, 22)
		Me.cboWindowMaximize.TabIndex = 26
		'
		'chkMisThrowBack
		'
		Me.chkMisThrowBack.AutoSize = True
		Me.chkMisThrowBack.BackColor = System.Drawing.SystemColors.Highlight
		Me.chkMisThrowBack.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkMisThrowBack.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkMisThrowBack.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.chkMisThrowBack.Location = New System.Drawing.Point(16, 348)
		Me.chkMisThrowBack.Name = "chkMisThrowBack"
		Me.chkMisThrowBack.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkMisThrowBack.Size = New System.Drawing.Size(251, 18)
		Me.chkMisThrowBack.TabIndex = 17
		Me.chkMisThrowBack.Text = "Bei Fehler zur&ück auf die erste Fläche§02565§"
		Me.chkMisThrowBack.UseVisualStyleBackColor = False
		'
		'chkAutoSaveUnit
		'
		Me.chkAutoSaveUnit.AutoSize = True
		Me.chkAutoSaveUnit.BackColor = System.Drawing.SystemColors.Highlight
		Me.chkAutoSaveUnit.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkAutoSaveUnit.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkAutoSaveUnit.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.chkAutoSaveUnit.Location = New System.Drawing.Point(352, 100)
		Me.chkAutoSaveUnit.Name = "chkAutoSaveUnit"
		Me.chkAutoSaveUnit.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkAutoSaveUnit.Size = New System.Drawing.Size(302, 18)
		Me.chkAutoSaveUnit.TabIndex = 22
		Me.chkAutoSaveUnit.Text = "Lektionen automatisch sichern: alle {{X Minuten}}§02566§"
		Me.chkAutoSaveUnit.UseVisualStyleBackColor = False
		'
		'chkMisExtra
		'
		Me.chkMisExtra.AutoSize = True
		Me.chkMisExtra.BackColor = System.Drawing.SystemColors.Highlight
		Me.chkMisExtra.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkMisExtra.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkMisExtra.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.chkMisExtra.Location = New System.Drawing.Point(16, 368)
		Me.chkMisExtra.Name = "chkMisExtra"
		Me.chkMisExtra.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkMisExtra.Size = New System.Drawing.Size(306, 18)
		Me.chkMisExtra.TabIndex = 18
		Me.chkMisExtra.Text = "Strenge Fehlerbewertung (Fehler zählen doppelt)§02567§"
		Me.chkMisExtra.UseVisualStyleBackColor = False
		'
		'lblSpellMisMax
		'
		Me.lblSpellMisMax.AutoSize = True
		Me.lblSpellMisMax.BackColor = System.Drawing.SystemColors.Highlight
		Me.lblSpellMisMax.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblSpellMisMax.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblSpellMisMax.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.lblSpellMisMax.Location = New System.Drawing.Point(472, 198)
		Me.lblSpellMisMax.Name = "lblSpellMisMax"
		Me.lblSpellMisMax.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblSpellMisMax.Size = New System.Drawing.Size(137, 14)
		Me.lblSpellMisMax.TabIndex = 31
		Me.lblSpellMisMax.Text = "Fehler{{mistakes}}§02568§"
		'
		'lblSpellMisTo
		'
		Me.lblSpellMisTo.BackColor = System.Drawing.SystemColors.Highlight
		Me.lblSpellMisTo.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblSpellMisTo.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblSpellMisTo.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.lblSpellMisTo.Location = New System.Drawing.Point(400, 198)
		Me.lblSpellMisTo.Name = "lblSpellMisTo"
		Me.lblSpellMisTo.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblSpellMisTo.Size = New System.Drawing.Size(31, 17)
		Me.lblSpellMisTo.TabIndex = 29
		Me.lblSpellMisTo.Text = "{{X}} bis {{Y Fehler}}§02569§"
		Me.lblSpellMisTo.TextAlign = System.Drawing.ContentAlignment.TopCenter
		'
		'lblSpellMis
		'
		Me.lblSpellMis.AutoSize = True
		Me.lblSpellMis.BackColor = System.Drawing.SystemColors.Highlight
		Me.lblSpellMis.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblSpellMis.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblSpellMis.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.lblSpellMis.Location = New System.Drawing.Point(352, 177)
		Me.lblSpellMis.Name = "lblSpellMis"
		Me.lblSpellMis.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblSpellMis.Size = New System.Drawing.Size(369, 14)
		Me.lblSpellMis.TabIndex = 27
		Me.lblSpellMis.Text = "Rechtschreibfehler-&Generator erzeugt pro Wort / Satz {{X Fehler}}§02570§"
		'
		'lblMisCountFirst
		'
		Me.lblMisCountFirst.AutoSize = True
		Me.lblMisCountFirst.BackColor = System.Drawing.SystemColors.Highlight
		Me.lblMisCountFirst.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblMisCountFirst.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblMisCountFirst.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.lblMisCountFirst.Location = New System.Drawing.Point(16, 300)
		Me.lblMisCountFirst.Name = "lblMisCountFirst"
		Me.lblMisCountFirst.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblMisCountFirst.Size = New System.Drawing.Size(328, 14)
		Me.lblMisCountFirst.TabIndex = 15
		Me.lblMisCountFirst.Text = "Fehler{{mistake}} bei der ersten Abfrage eines V+eintrags§02571§"
		'
		'lblMis
		'
		Me.lblMis.AutoSize = True
		Me.lblMis.BackColor = System.Drawing.SystemColors.Highlight
		Me.lblMis.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblMis.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblMis.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.lblMis.Location = New System.Drawing.Point(16, 268)
		Me.lblMis.Name = "lblMis"
		Me.lblMis.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblMis.Size = New System.Drawing.Size(149, 16)
		Me.lblMis.TabIndex = 14
		Me.lblMis.Text = "Fehler{{error}}§02572§"
		'
		'lblBreak
		'
		Me.lblBreak.AutoSize = True
		Me.lblBreak.BackColor = System.Drawing.SystemColors.Highlight
		Me.lblBreak.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblBreak.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblBreak.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.lblBreak.Location = New System.Drawing.Point(16, 16)
		Me.lblBreak.Name = "lblBreak"
		Me.lblBreak.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblBreak.Size = New System.Drawing.Size(104, 16)
		Me.lblBreak.TabIndex = 0
		Me.lblBreak.Text = "Pausen§02573§"
		'
		'lblSys
		'
		Me.lblSys.AutoSize = True
		Me.lblSys.BackColor = System.Drawing.SystemColors.Highlight
		Me.lblSys.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblSys.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblSys.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.lblSys.Location = New System.Drawing.Point(16, 136)
		Me.lblSys.Name = "lblSys"
		Me.lblSys.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblSys.Size = New System.Drawing.Size(137, 16)
		Me.lblSys.TabIndex = 7
		Me.lblSys.Text = "Lernsysteme§02574§"
		'
		'lblBreakMin
		'
		Me.lblBreakMin.AutoSize = True
		Me.lblBreakMin.BackColor = System.Drawing.SystemColors.Highlight
		Me.lblBreakMin.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblBreakMin.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblBreakMin.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.lblBreakMin.Location = New System.Drawing.Point(72, 72)
		Me.lblBreakMin.Name = "lblBreakMin"
		Me.lblBreakMin.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblBreakMin.Size = New System.Drawing.Size(358, 14)
		Me.lblBreakMin.TabIndex = 3
		Me.lblBreakMin.Text = "{{Lernpausen vorschlagen nach X}} Minuten für {{Y Sekunden}}§02575§"
		'
		'lblBreakSec
		'
		Me.lblBreakSec.AutoSize = True
		Me.lblBreakSec.BackColor = System.Drawing.SystemColors.Highlight
		Me.lblBreakSec.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblBreakSec.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblBreakSec.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.lblBreakSec.Location = New System.Drawing.Point(176, 72)
		Me.lblBreakSec.Name = "lblBreakSec"
		Me.lblBreakSec.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblBreakSec.Size = New System.Drawing.Size(97, 14)
		Me.lblBreakSec.TabIndex = 5
		Me.lblBreakSec.Text = "Sekunden§02576§"
		'
		'lblSysChangeGoal
		'
		Me.lblSysChangeGoal.AutoSize = True
		Me.lblSysChangeGoal.BackColor = System.Drawing.SystemColors.Highlight
		Me.lblSysChangeGoal.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblSysChangeGoal.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblSysChangeGoal.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.lblSysChangeGoal.Location = New System.Drawing.Point(34, 187)
		Me.lblSysChangeGoal.Name = "lblSysChangeGoal"
		Me.lblSysChangeGoal.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblSysChangeGoal.Size = New System.Drawing.Size(364, 14)
		Me.lblSysChangeGoal.TabIndex = 9
		Me.lblSysChangeGoal.Text = "{{Lernsystem anpassen}} mit einer angestrebten Fehlerquote von§02577§"
		'
		'lblMisc2
		'
		Me.lblMisc2.AutoSize = True
		Me.lblMisc2.BackColor = System.Drawing.SystemColors.Highlight
		Me.lblMisc2.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblMisc2.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblMisc2.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.lblMisc2.Location = New System.Drawing.Point(352, 16)
		Me.lblMisc2.Name = "lblMisc2"
		Me.lblMisc2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblMisc2.Size = New System.Drawing.Size(118, 16)
		Me.lblMisc2.TabIndex = 19
		Me.lblMisc2.Text = "Sonstiges§02578§"
		'
		'lblWindowMaximze
		'
		Me.lblWindowMaximze.AutoSize = True
		Me.lblWindowMaximze.BackColor = System.Drawing.SystemColors.Highlight
		Me.lblWindowMaximze.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblWindowMaximze.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblWindowMaximze.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.lblWindowMaximze.Location = New System.Drawing.Point(352, 128)
		Me.lblWindowMaximze.Name = "lblWindowMaximze"
		Me.lblWindowMaximze.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblWindowMaximze.Size = New System.Drawing.Size(175, 14)
		Me.lblWindowMaximze.TabIndex = 25
		Me.lblWindowMaximze.Text = "Fenstergröße maximieren:§02579§"
		'
		'lblAutoSaveUnitMin
		'
		Me.lblAutoSaveUnitMin.AutoSize = True
		Me.lblAutoSaveUnitMin.BackColor = System.Drawing.SystemColors.Highlight
		Me.lblAutoSaveUnitMin.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblAutoSaveUnitMin.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblAutoSaveUnitMin.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.lblAutoSaveUnitMin.Location = New System.Drawing.Point(590, 101)
		Me.lblAutoSaveUnitMin.Name = "lblAutoSaveUnitMin"
		Me.lblAutoSaveUnitMin.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblAutoSaveUnitMin.Size = New System.Drawing.Size(86, 14)
		Me.lblAutoSaveUnitMin.TabIndex = 24
		Me.lblAutoSaveUnitMin.Text = "Minuten§02580§"
		'
		'tpgOpt_5
		'
		Me.tpgOpt_5.BackColor = System.Drawing.SystemColors.Highlight
		Me.tpgOpt_5.Controls.Add(Me.lblMusicVolumeSessionPerc)
		Me.tpgOpt_5.Controls.Add(Me.txtMusicVolumeSession)
		Me.tpgOpt_5.Controls.Add(Me.lblMusicVolumeBreakPerc)
		Me.tpgOpt_5.Controls.Add(Me.txtMusicVolumeBreak)
		Me.tpgOpt_5.Controls.Add(Me.chkMusicHAPI)
		Me.tpgOpt_5.Controls.Add(Me.lblVolumeHeader)
		Me.tpgOpt_5.Controls.Add(Me.lblMusicVolumeHAPIPerc)
		Me.tpgOpt_5.Controls.Add(Me.txtMusicVolumeHAPI)
		Me.tpgOpt_5.Controls.Add(Me.lstMusicTrainType)
		Me.tpgOpt_5.Controls.Add(Me.lblMusicVolumeTrainPerc)
		Me.tpgOpt_5.Controls.Add(Me.txtMusicVolumeTrain)
		Me.tpgOpt_5.Controls.Add(Me.cmdMusicSelNone1)
		Me.tpgOpt_5.Controls.Add(Me.cmdMusicSelAll1)
		Me.tpgOpt_5.Controls.Add(Me.cmdMusicSelNone0)
		Me.tpgOpt_5.Controls.Add(Me.cmdMusicSelAll0)
		Me.tpgOpt_5.Controls.Add(Me.lblMusicTrainType)
		Me.tpgOpt_5.Controls.Add(Me.lblMusicTitle)
		Me.tpgOpt_5.Controls.Add(Me.lblMusicPrivate)
		Me.tpgOpt_5.Controls.Add(Me.lblMusicPublic)
		Me.tpgOpt_5.Controls.Add(Me.chkMusicBreak)
		Me.tpgOpt_5.Controls.Add(Me.chkMusicTrain)
		Me.tpgOpt_5.Controls.Add(Me.chkMusicSession)
		Me.tpgOpt_5.Controls.Add(Me.cmdMusicAdd)
		Me.tpgOpt_5.Controls.Add(Me.chkMusicBreakFinish)
		Me.tpgOpt_5.Controls.Add(Me.lstMusic_1)
		Me.tpgOpt_5.Controls.Add(Me.lstMusic_0)
		Me.tpgOpt_5.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.tpgOpt_5.Location = New System.Drawing.Point(4, 22)
		Me.tpgOpt_5.Name = "tpgOpt_5"
		Me.tpgOpt_5.Size = New System.Drawing.Size(696, 470)
		Me.tpgOpt_5.TabIndex = 5
		Me.tpgOpt_5.Text = "Musik§02581§"
		Me.tpgOpt_5.UseVisualStyleBackColor = True
		'
		'lblMusicVolumeSessionPerc
		'
		Me.lblMusicVolumeSessionPerc.AutoSize = True
		Me.lblMusicVolumeSessionPerc.BackColor = System.Drawing.SystemColors.Highlight
		Me.lblMusicVolumeSessionPerc.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblMusicVolumeSessionPerc.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblMusicVolumeSessionPerc.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.lblMusicVolumeSessionPerc.Location = New System.Drawing.Point(343, 133)
		Me.lblMusicVolumeSessionPerc.Name = "lblMusicVolumeSessionPerc"
		Me.lblMusicVolumeSessionPerc.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblMusicVolumeSessionPerc.Size = New System.Drawing.Size(17, 14)
		Me.lblMusicVolumeSessionPerc.TabIndex = 14
		Me.lblMusicVolumeSessionPerc.Text = "%"
		Me.lblMusicVolumeSessionPerc.Visible = False
		'
		'txtMusicVolumeSession
		'
		Me.txtMusicVolumeSession.AcceptsReturn = True
		Me.txtMusicVolumeSession.BackColor = System.Drawing.SystemColors.Window
		Me.txtMusicVolumeSession.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtMusicVolumeSession.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtMusicVolumeSession.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtMusicVolumeSession.Location = New System.Drawing.Point(297, 130)
		Me.txtMusicVolumeSession.MaxLength = 0
		Me.txtMusicVolumeSession.Name = "txtMusicVolumeSession"
		Me.txtMusicVolumeSession.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtMusicVolumeSession.Size = New System.Drawing.Size(40, 20)
		Me.txtMusicVolumeSession.TabIndex = 13
		Me.txtMusicVolumeSession.Text = "100"
		Me.txtMusicVolumeSession.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		Me.txtMusicVolumeSession.Visible = False
		'
		'lblMusicVolumeBreakPerc
		'
		Me.lblMusicVolumeBreakPerc.AutoSize = True
		Me.lblMusicVolumeBreakPerc.BackColor = System.Drawing.SystemColors.Highlight
		Me.lblMusicVolumeBreakPerc.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblMusicVolumeBreakPerc.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblMusicVolumeBreakPerc.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.lblMusicVolumeBreakPerc.Location = New System.Drawing.Point(343, 89)
		Me.lblMusicVolumeBreakPerc.Name = "lblMusicVolumeBreakPerc"
		Me.lblMusicVolumeBreakPerc.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblMusicVolumeBreakPerc.Size = New System.Drawing.Size(17, 14)
		Me.lblMusicVolumeBreakPerc.TabIndex = 10
		Me.lblMusicVolumeBreakPerc.Text = "%"
		Me.lblMusicVolumeBreakPerc.Visible = False
		'
		'txtMusicVolumeBreak
		'
		Me.txtMusicVolumeBreak.AcceptsReturn = True
		Me.txtMusicVolumeBreak.BackColor = System.Drawing.SystemColors.Window
		Me.txtMusicVolumeBreak.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtMusicVolumeBreak.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtMusicVolumeBreak.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtMusicVolumeBreak.Location = New System.Drawing.Point(297, 86)
		Me.txtMusicVolumeBreak.MaxLength = 0
		Me.txtMusicVolumeBreak.Name = "txtMusicVolumeBreak"
		Me.txtMusicVolumeBreak.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtMusicVolumeBreak.Size = New System.Drawing.Size(40, 20)
		Me.txtMusicVolumeBreak.TabIndex = 9
		Me.txtMusicVolumeBreak.Text = "100"
		Me.txtMusicVolumeBreak.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		Me.txtMusicVolumeBreak.Visible = False
		'
		'chkMusicHAPI
		'
		Me.chkMusicHAPI.AutoSize = True
		Me.chkMusicHAPI.BackColor = System.Drawing.SystemColors.Highlight
		Me.chkMusicHAPI.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkMusicHAPI.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkMusicHAPI.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.chkMusicHAPI.Location = New System.Drawing.Point(16, 66)
		Me.chkMusicHAPI.Name = "chkMusicHAPI"
		Me.chkMusicHAPI.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkMusicHAPI.Size = New System.Drawing.Size(239, 18)
		Me.chkMusicHAPI.TabIndex = 5
		Me.chkMusicHAPI.Text = "Während Spracherkenner aufnimmt§09839§"
		Me.chkMusicHAPI.UseVisualStyleBackColor = False
		'
		'lblVolumeHeader
		'
		Me.lblVolumeHeader.AutoSize = True
		Me.lblVolumeHeader.BackColor = System.Drawing.SystemColors.Highlight
		Me.lblVolumeHeader.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblVolumeHeader.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblVolumeHeader.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.lblVolumeHeader.Location = New System.Drawing.Point(294, 18)
		Me.lblVolumeHeader.Name = "lblVolumeHeader"
		Me.lblVolumeHeader.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblVolumeHeader.Size = New System.Drawing.Size(100, 14)
		Me.lblVolumeHeader.TabIndex = 1
		Me.lblVolumeHeader.Text = "Lautstärke§09840§"
		Me.lblVolumeHeader.Visible = False
		'
		'lblMusicVolumeHAPIPerc
		'
		Me.lblMusicVolumeHAPIPerc.AutoSize = True
		Me.lblMusicVolumeHAPIPerc.BackColor = System.Drawing.SystemColors.Highlight
		Me.lblMusicVolumeHAPIPerc.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblMusicVolumeHAPIPerc.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblMusicVolumeHAPIPerc.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.lblMusicVolumeHAPIPerc.Location = New System.Drawing.Point(343, 67)
		Me.lblMusicVolumeHAPIPerc.Name = "lblMusicVolumeHAPIPerc"
		Me.lblMusicVolumeHAPIPerc.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblMusicVolumeHAPIPerc.Size = New System.Drawing.Size(17, 14)
		Me.lblMusicVolumeHAPIPerc.TabIndex = 7
		Me.lblMusicVolumeHAPIPerc.Text = "%"
		Me.lblMusicVolumeHAPIPerc.Visible = False
		'
		'txtMusicVolumeHAPI
		'
		Me.txtMusicVolumeHAPI.AcceptsReturn = True
		Me.txtMusicVolumeHAPI.BackColor = System.Drawing.SystemColors.Window
		Me.txtMusicVolumeHAPI.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtMusicVolumeHAPI.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtMusicVolumeHAPI.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtMusicVolumeHAPI.Location = New System.Drawing.Point(297, 64)
		Me.txtMusicVolumeHAPI.MaxLength = 0
		Me.txtMusicVolumeHAPI.Name = "txtMusicVolumeHAPI"
		Me.txtMusicVolumeHAPI.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtMusicVolumeHAPI.Size = New System.Drawing.Size(40, 20)
		Me.txtMusicVolumeHAPI.TabIndex = 6
		Me.txtMusicVolumeHAPI.Text = "50"
		Me.txtMusicVolumeHAPI.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		Me.txtMusicVolumeHAPI.Visible = False
		'
		'lstMusicTrainType
		'
		Me.lstMusicTrainType.BackColor = System.Drawing.SystemColors.Window
		Me.lstMusicTrainType.CheckOnClick = True
		Me.lstMusicTrainType.Cursor = System.Windows.Forms.Cursors.Default
		Me.lstMusicTrainType.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lstMusicTrainType.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lstMusicTrainType.FormattingEnabled = True
		Me.lstMusicTrainType.Items.AddRange(New Object() {"lstMusicTrainType"})
		Me.lstMusicTrainType.Location = New System.Drawing.Point(401, 51)
		Me.lstMusicTrainType.MultiColumn = True
		Me.lstMusicTrainType.Name = "lstMusicTrainType"
		Me.lstMusicTrainType.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lstMusicTrainType.Size = New System.Drawing.Size(271, 109)
		Me.lstMusicTrainType.TabIndex = 16
		Me.lstMusicTrainType.Visible = False
		'
		'lblMusicVolumeTrainPerc
		'
		Me.lblMusicVolumeTrainPerc.AutoSize = True
		Me.lblMusicVolumeTrainPerc.BackColor = System.Drawing.SystemColors.Highlight
		Me.lblMusicVolumeTrainPerc.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblMusicVolumeTrainPerc.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblMusicVolumeTrainPerc.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.lblMusicVolumeTrainPerc.Location = New System.Drawing.Point(343, 45)
		Me.lblMusicVolumeTrainPerc.Name = "lblMusicVolumeTrainPerc"
		Me.lblMusicVolumeTrainPerc.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblMusicVolumeTrainPerc.Size = New System.Drawing.Size(17, 14)
		Me.lblMusicVolumeTrainPerc.TabIndex = 4
		Me.lblMusicVolumeTrainPerc.Text = "%"
		Me.lblMusicVolumeTrainPerc.Visible = False
		'
		'cmdMusicSelNone1
		'
		Me.cmdMusicSelNone1.BackColor = System.Drawing.SystemColors.Highlight
		Me.cmdMusicSelNone1.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdMusicSelNone1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdMusicSelNone1.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.cmdMusicSelNone1.Location = New System.Drawing.Point(512, 440)
		Me.cmdMusicSelNone1.Name = "cmdMusicSelNone1"
		Me.cmdMusicSelNone1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdMusicSelNone1.Size = New System.Drawing.Size(160, 21)
		Me.cmdMusicSelNone1.TabIndex = 25
		Me.cmdMusicSelNone1.Text = "Keinen Titel auswählen§02583§"
		Me.cmdMusicSelNone1.UseVisualStyleBackColor = False
		'
		'cmdMusicSelAll1
		'
		Me.cmdMusicSelAll1.BackColor = System.Drawing.SystemColors.Highlight
		Me.cmdMusicSelAll1.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdMusicSelAll1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdMusicSelAll1.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.cmdMusicSelAll1.Location = New System.Drawing.Point(352, 440)
		Me.cmdMusicSelAll1.Name = "cmdMusicSelAll1"
		Me.cmdMusicSelAll1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdMusicSelAll1.Size = New System.Drawing.Size(160, 21)
		Me.cmdMusicSelAll1.TabIndex = 24
		Me.cmdMusicSelAll1.Text = "Alle Titel auswählen§02584§"
		Me.cmdMusicSelAll1.UseVisualStyleBackColor = False
		'
		'cmdMusicSelNone0
		'
		Me.cmdMusicSelNone0.BackColor = System.Drawing.SystemColors.Highlight
		Me.cmdMusicSelNone0.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdMusicSelNone0.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdMusicSelNone0.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.cmdMusicSelNone0.Location = New System.Drawing.Point(176, 440)
		Me.cmdMusicSelNone0.Name = "cmdMusicSelNone0"
		Me.cmdMusicSelNone0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdMusicSelNone0.Size = New System.Drawing.Size(160, 21)
		Me.cmdMusicSelNone0.TabIndex = 20
		Me.cmdMusicSelNone0.Text = "Keinen Titel auswählen§02585§"
		Me.cmdMusicSelNone0.UseVisualStyleBackColor = False
		'
		'cmdMusicSelAll0
		'
		Me.cmdMusicSelAll0.BackColor = System.Drawing.SystemColors.Highlight
		Me.cmdMusicSelAll0.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdMusicSelAll0.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdMusicSelAll0.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.cmdMusicSelAll0.Location = New System.Drawing.Point(16, 440)
		Me.cmdMusicSelAll0.Name = "cmdMusicSelAll0"
		Me.cmdMusicSelAll0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdMusicSelAll0.Size = New System.Drawing.Size(160, 21)
		Me.cmdMusicSelAll0.TabIndex = 19
		Me.cmdMusicSelAll0.Text = "Alle Titel auswählen§02586§"
		Me.cmdMusicSelAll0.UseVisualStyleBackColor = False
		'
		'lblMusicTrainType
		'
		Me.lblMusicTrainType.BackColor = System.Drawing.SystemColors.Highlight
		Me.lblMusicTrainType.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblMusicTrainType.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblMusicTrainType.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.lblMusicTrainType.Location = New System.Drawing.Point(398, 16)
		Me.lblMusicTrainType.Name = "lblMusicTrainType"
		Me.lblMusicTrainType.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblMusicTrainType.Size = New System.Drawing.Size(274, 32)
		Me.lblMusicTrainType.TabIndex = 15
		Me.lblMusicTrainType.Text = "Bitte markieren Sie die Trainingstypen, die mit Musik unterlegt werden sollen:§02587§"
		Me.lblMusicTrainType.Visible = False
		'
		'lblMusicTitle
		'
		Me.lblMusicTitle.AutoSize = True
		Me.lblMusicTitle.BackColor = System.Drawing.SystemColors.Highlight
		Me.lblMusicTitle.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblMusicTitle.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblMusicTitle.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.lblMusicTitle.Location = New System.Drawing.Point(16, 16)
		Me.lblMusicTitle.Name = "lblMusicTitle"
		Me.lblMusicTitle.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblMusicTitle.Size = New System.Drawing.Size(143, 16)
		Me.lblMusicTitle.TabIndex = 0
		Me.lblMusicTitle.Text = "Musik spielen§02588§"
		'
		'lblMusicPrivate
		'
		Me.lblMusicPrivate.AutoSize = True
		Me.lblMusicPrivate.BackColor = System.Drawing.SystemColors.Highlight
		Me.lblMusicPrivate.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblMusicPrivate.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblMusicPrivate.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.lblMusicPrivate.Location = New System.Drawing.Point(352, 186)
		Me.lblMusicPrivate.Name = "lblMusicPrivate"
		Me.lblMusicPrivate.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblMusicPrivate.Size = New System.Drawing.Size(130, 14)
		Me.lblMusicPrivate.TabIndex = 21
		Me.lblMusicPrivate.Text = "Persönliche Titel:§02589§"
		'
		'lblMusicPublic
		'
		Me.lblMusicPublic.AutoSize = True
		Me.lblMusicPublic.BackColor = System.Drawing.SystemColors.Highlight
		Me.lblMusicPublic.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblMusicPublic.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblMusicPublic.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.lblMusicPublic.Location = New System.Drawing.Point(16, 186)
		Me.lblMusicPublic.Name = "lblMusicPublic"
		Me.lblMusicPublic.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblMusicPublic.Size = New System.Drawing.Size(219, 14)
		Me.lblMusicPublic.TabIndex = 17
		Me.lblMusicPublic.Text = "Allen Anwendern zugängliche Titel:§02590§"
		'
		'chkMusicBreak
		'
		Me.chkMusicBreak.AutoSize = True
		Me.chkMusicBreak.BackColor = System.Drawing.SystemColors.Highlight
		Me.chkMusicBreak.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkMusicBreak.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkMusicBreak.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.chkMusicBreak.Location = New System.Drawing.Point(16, 88)
		Me.chkMusicBreak.Name = "chkMusicBreak"
		Me.chkMusicBreak.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkMusicBreak.Size = New System.Drawing.Size(218, 18)
		Me.chkMusicBreak.TabIndex = 8
		Me.chkMusicBreak.Text = "Während der Trainings-Pausen§02591§"
		Me.chkMusicBreak.UseVisualStyleBackColor = False
		'
		'chkMusicTrain
		'
		Me.chkMusicTrain.AutoSize = True
		Me.chkMusicTrain.BackColor = System.Drawing.SystemColors.Highlight
		Me.chkMusicTrain.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkMusicTrain.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkMusicTrain.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.chkMusicTrain.Location = New System.Drawing.Point(16, 44)
		Me.chkMusicTrain.Name = "chkMusicTrain"
		Me.chkMusicTrain.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkMusicTrain.Size = New System.Drawing.Size(191, 18)
		Me.chkMusicTrain.TabIndex = 2
		Me.chkMusicTrain.Text = "Während des V+trainings§02592§"
		Me.chkMusicTrain.UseVisualStyleBackColor = False
		'
		'chkMusicSession
		'
		Me.chkMusicSession.AutoSize = True
		Me.chkMusicSession.BackColor = System.Drawing.SystemColors.Highlight
		Me.chkMusicSession.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkMusicSession.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkMusicSession.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.chkMusicSession.Location = New System.Drawing.Point(16, 132)
		Me.chkMusicSession.Name = "chkMusicSession"
		Me.chkMusicSession.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkMusicSession.Size = New System.Drawing.Size(291, 18)
		Me.chkMusicSession.TabIndex = 12
		Me.chkMusicSession.Text = "Während der übrigen Arbeit mit dem+V+trainer§02593§"
		Me.chkMusicSession.UseVisualStyleBackColor = False
		'
		'cmdMusicAdd
		'
		Me.cmdMusicAdd.BackColor = System.Drawing.SystemColors.Highlight
		Me.cmdMusicAdd.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdMusicAdd.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdMusicAdd.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.cmdMusicAdd.Location = New System.Drawing.Point(528, 183)
		Me.cmdMusicAdd.Name = "cmdMusicAdd"
		Me.cmdMusicAdd.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdMusicAdd.Size = New System.Drawing.Size(144, 21)
		Me.cmdMusicAdd.TabIndex = 22
		Me.cmdMusicAdd.Text = "Titel hinzufügen§02594§"
		Me.cmdMusicAdd.UseVisualStyleBackColor = False
		'
		'chkMusicBreakFinish
		'
		Me.chkMusicBreakFinish.AutoSize = True
		Me.chkMusicBreakFinish.BackColor = System.Drawing.SystemColors.Highlight
		Me.chkMusicBreakFinish.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkMusicBreakFinish.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkMusicBreakFinish.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.chkMusicBreakFinish.Location = New System.Drawing.Point(16, 110)
		Me.chkMusicBreakFinish.Name = "chkMusicBreakFinish"
		Me.chkMusicBreakFinish.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkMusicBreakFinish.Size = New System.Drawing.Size(309, 18)
		Me.chkMusicBreakFinish.TabIndex = 11
		Me.chkMusicBreakFinish.Text = "Pausen verlängern bis zum Ende des Musikstücks§02595§"
		Me.chkMusicBreakFinish.UseVisualStyleBackColor = False
		'
		'lstMusic_1
		'
		Me.lstMusic_1.BackColor = System.Drawing.SystemColors.Window
		Me.lstMusic_1.CheckOnClick = True
		Me.lstMusic_1.Cursor = System.Windows.Forms.Cursors.Default
		Me.lstMusic_1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lstMusic_1.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lstMusic_1.FormattingEnabled = True
		Me.lstMusic_1.Location = New System.Drawing.Point(352, 208)
		Me.lstMusic_1.Name = "lstMusic_1"
		Me.lstMusic_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lstMusic_1.Size = New System.Drawing.Size(320, 229)
		Me.lstMusic_1.Sorted = True
		Me.lstMusic_1.TabIndex = 23
		'
		'lstMusic_0
		'
		Me.lstMusic_0.BackColor = System.Drawing.SystemColors.Window
		Me.lstMusic_0.CheckOnClick = True
		Me.lstMusic_0.Cursor = System.Windows.Forms.Cursors.Default
		Me.lstMusic_0.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lstMusic_0.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lstMusic_0.FormattingEnabled = True
		Me.lstMusic_0.Location = New System.Drawing.Point(16, 208)
		Me.lstMusic_0.Name = "lstMusic_0"
		Me.lstMusic_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lstMusic_0.Size = New System.Drawing.Size(321, 229)
		Me.lstMusic_0.Sorted = True
		Me.lstMusic_0.TabIndex = 18
		'
		'chkAvoidLineBreaksInVLin
		'
		Me.chkAvoidLineBreaksInVLin.AutoSize = True
		Me.chkAvoidLineBreaksInVLin.BackColor = System.Drawing.SystemColors.Highlight
		Me.chkAvoidLineBreaksInVLin.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkAvoidLineBreaksInVLin.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkAvoidLineBreaksInVLin.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.chkAvoidLineBreaksInVLin.Location = New System.Drawing.Point(16, 328)
		Me.chkAvoidLineBreaksInVLin.Name = "chkAvoidLineBreaksInVLin"
		Me.chkAvoidLineBreaksInVLin.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkAvoidLineBreaksInVLin.Size = New System.Drawing.Size(302, 18)
		Me.chkAvoidLineBreaksInVLin.TabIndex = 51
		Me.chkAvoidLineBreaksInVLin.Text = "Zeilenumbrüche innerhalb von Stichwörtern vermeiden§09921§"
		Me.chkAvoidLineBreaksInVLin.UseVisualStyleBackColor = False
		'
		'frmOptions
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.ClientSize = New System.Drawing.Size(746, 540)
		Me.Controls.Add(Me.chkHighlight)
		Me.Controls.Add(Me.cmdOK)
		Me.Controls.Add(Me.cmdPrefs)
		Me.Controls.Add(Me.cmdCancel)
		Me.Controls.Add(Me.tabOpt)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.ForeColor = System.Drawing.SystemColors.WindowText
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
		Me.HelpButton = True
		Me.KeyPreview = True
		Me.Location = New System.Drawing.Point(-1, 18)
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "frmOptions"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.ShowInTaskbar = False
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
		Me.tabOpt.ResumeLayout(False)
		Me.tpgOpt_0.ResumeLayout(False)
		Me.tpgOpt_0.PerformLayout()
		Me.tpgOpt_1.ResumeLayout(False)
		Me.tpgOpt_1.PerformLayout()
		Me.tpgOpt_2.ResumeLayout(False)
		Me.tpgOpt_2.PerformLayout()
		Me.tpgOpt_3.ResumeLayout(False)
		Me.tpgOpt_3.PerformLayout()
		Me.tpgHapi.ResumeLayout(False)
		Me.tpgHapi.PerformLayout()
		Me.pnlHAPI.ResumeLayout(False)
		Me.pnlHAPI.PerformLayout()
		Me.tpgOpt_4.ResumeLayout(False)
		Me.tpgOpt_4.PerformLayout()
		Me.pnlTraz.ResumeLayout(False)
		Me.pnlTraz.PerformLayout()
		Me.tpgOpt_5.ResumeLayout(False)
		Me.tpgOpt_5.PerformLayout()
		Me.ResumeLayout(False)
		Me.PerformLayout()

	End Sub
End Class
