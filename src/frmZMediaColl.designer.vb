<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmZMediaColl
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
        Me.components = New System.ComponentModel.Container
        Me.cmdCancel = New System.Windows.Forms.Button
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.cmdCreateMediaColl = New System.Windows.Forms.Button
        Me.txtIPA = New System.Windows.Forms.TextBox
        Me.lblHAPI = New System.Windows.Forms.Label
        Me.lblIPAUnknwon = New System.Windows.Forms.Label
        Me.cboHAPILang = New System.Windows.Forms.ComboBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.cmdReadIPA = New System.Windows.Forms.Button
        Me.cboLang = New System.Windows.Forms.ComboBox
        Me.lblLang = New System.Windows.Forms.Label
        Me.cmdLoadMediaColl = New System.Windows.Forms.Button
        Me.lstMediaColl = New System.Windows.Forms.ListBox
        Me.chkOnlyTwins = New System.Windows.Forms.CheckBox
        Me.chkPlayNext = New System.Windows.Forms.CheckBox
        Me.timNextFile = New System.Windows.Forms.Timer(Me.components)
        Me.lblPause = New System.Windows.Forms.Label
        Me.txtPause = New System.Windows.Forms.TextBox
        Me.cmdCreateRecordingList = New System.Windows.Forms.Button
        Me.cmdPrintRecordingList = New System.Windows.Forms.Button
        Me.pdoc = New System.Drawing.Printing.PrintDocument
        Me.cmdMissingIPA = New System.Windows.Forms.Button
        Me.lblIPAStatus = New System.Windows.Forms.Label
        Me.cmdReadIPANew = New System.Windows.Forms.Button
        Me.cmdWavTrim = New System.Windows.Forms.Button
        Me.cmdSumUpWavFiles = New System.Windows.Forms.Button
        Me.lblSumUpStatus = New System.Windows.Forms.Label
        Me.pnlIPA = New System.Windows.Forms.Panel
        Me.cmdCutOldWav = New System.Windows.Forms.Button
        Me.lblStatusCutOldWav = New System.Windows.Forms.Label
        Me.txtDelMed = New System.Windows.Forms.TextBox
        Me.cmdFindTwins = New System.Windows.Forms.Button
        Me.cmdCreateRecordingListAll = New System.Windows.Forms.Button
        Me.cmdAudioTableStep1Add = New System.Windows.Forms.Button
        Me.lblAudioTableStatus = New System.Windows.Forms.Label
        Me.cmdIPASum = New System.Windows.Forms.Button
        Me.cmdTextSum = New System.Windows.Forms.Button
        Me.lblTextSumStatus = New System.Windows.Forms.Label
        Me.cmdFindMis = New System.Windows.Forms.Button
        Me.lblFindMisStatus = New System.Windows.Forms.Label
        Me.cmdDeleteMissingMP3 = New System.Windows.Forms.Button
        Me.cmdTestLowCompression = New System.Windows.Forms.Button
        Me.cmdAudioTableStep2Norm = New System.Windows.Forms.Button
        Me.cmdAudioTableStep3CodeToMP3 = New System.Windows.Forms.Button
        Me.cmdAudioTableStep4Merge = New System.Windows.Forms.Button
        Me.cmdCreateRecordingListByProduct = New System.Windows.Forms.Button
        Me.cmdAudioTableStep6AddIPA = New System.Windows.Forms.Button
        Me.cmdRTFCollections = New System.Windows.Forms.Button
        Me.pnlIPA.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmdCancel
        '
        Me.cmdCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdCancel.Location = New System.Drawing.Point(604, 493)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(168, 25)
        Me.cmdCancel.TabIndex = 0
        Me.cmdCancel.Text = "Schließen§§§§"
        Me.cmdCancel.UseVisualStyleBackColor = True
        '
        'cmdCreateMediaColl
        '
        Me.cmdCreateMediaColl.Location = New System.Drawing.Point(16, 176)
        Me.cmdCreateMediaColl.Name = "cmdCreateMediaColl"
        Me.cmdCreateMediaColl.Size = New System.Drawing.Size(168, 34)
        Me.cmdCreateMediaColl.TabIndex = 1
        Me.cmdCreateMediaColl.Text = "Media-Collection aus V2-Vertonungen erstellen§§§§"
        Me.cmdCreateMediaColl.UseVisualStyleBackColor = True
        '
        'txtIPA
        '
        Me.txtIPA.Location = New System.Drawing.Point(192, 4)
        Me.txtIPA.Name = "txtIPA"
        Me.txtIPA.Size = New System.Drawing.Size(112, 20)
        Me.txtIPA.TabIndex = 2
        '
        'lblHAPI
        '
        Me.lblHAPI.AutoSize = True
        Me.lblHAPI.Location = New System.Drawing.Point(0, 28)
        Me.lblHAPI.Name = "lblHAPI"
        Me.lblHAPI.Size = New System.Drawing.Size(56, 13)
        Me.lblHAPI.TabIndex = 3
        Me.lblHAPI.Text = "HAPI§§§§"
        '
        'lblIPAUnknwon
        '
        Me.lblIPAUnknwon.AutoSize = True
        Me.lblIPAUnknwon.Location = New System.Drawing.Point(136, 28)
        Me.lblIPAUnknwon.Name = "lblIPAUnknwon"
        Me.lblIPAUnknwon.Size = New System.Drawing.Size(48, 13)
        Me.lblIPAUnknwon.TabIndex = 4
        Me.lblIPAUnknwon.Text = "IPA§§§§"
        '
        'cboHAPILang
        '
        Me.cboHAPILang.FormattingEnabled = True
        Me.cboHAPILang.Location = New System.Drawing.Point(136, 4)
        Me.cboHAPILang.Name = "cboHAPILang"
        Me.cboHAPILang.Size = New System.Drawing.Size(48, 21)
        Me.cboHAPILang.TabIndex = 5
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(0, 4)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(147, 13)
        Me.Label1.TabIndex = 6
        Me.Label1.Text = "clsHAPI.FromIPA testen:§§§§"
        '
        'cmdReadIPA
        '
        Me.cmdReadIPA.Location = New System.Drawing.Point(192, 82)
        Me.cmdReadIPA.Name = "cmdReadIPA"
        Me.cmdReadIPA.Size = New System.Drawing.Size(168, 36)
        Me.cmdReadIPA.TabIndex = 7
        Me.cmdReadIPA.Text = "Übersicht der verwendeten Phoneme erstellen (alt)§§§§"
        Me.cmdReadIPA.UseVisualStyleBackColor = True
        '
        'cboLang
        '
        Me.cboLang.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboLang.FormattingEnabled = True
        Me.cboLang.Items.AddRange(New Object() {"Deutsch", "Englisch (inkl. Business)", "Französisch", "Italienisch", "Spanisch"})
        Me.cboLang.Location = New System.Drawing.Point(16, 35)
        Me.cboLang.Name = "cboLang"
        Me.cboLang.Size = New System.Drawing.Size(168, 21)
        Me.cboLang.TabIndex = 8
        '
        'lblLang
        '
        Me.lblLang.AutoSize = True
        Me.lblLang.Location = New System.Drawing.Point(16, 15)
        Me.lblLang.Name = "lblLang"
        Me.lblLang.Size = New System.Drawing.Size(74, 13)
        Me.lblLang.TabIndex = 9
        Me.lblLang.Text = "Sprache:§§§§"
        '
        'cmdLoadMediaColl
        '
        Me.cmdLoadMediaColl.Location = New System.Drawing.Point(16, 59)
        Me.cmdLoadMediaColl.Name = "cmdLoadMediaColl"
        Me.cmdLoadMediaColl.Size = New System.Drawing.Size(168, 26)
        Me.cmdLoadMediaColl.TabIndex = 11
        Me.cmdLoadMediaColl.Text = "Media-Collection laden§§§§"
        Me.cmdLoadMediaColl.UseVisualStyleBackColor = True
        '
        'lstMediaColl
        '
        Me.lstMediaColl.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lstMediaColl.FormattingEnabled = True
        Me.lstMediaColl.IntegralHeight = False
        Me.lstMediaColl.Location = New System.Drawing.Point(376, 103)
        Me.lstMediaColl.Name = "lstMediaColl"
        Me.lstMediaColl.Size = New System.Drawing.Size(224, 313)
        Me.lstMediaColl.TabIndex = 12
        '
        'chkOnlyTwins
        '
        Me.chkOnlyTwins.AutoSize = True
        Me.chkOnlyTwins.Location = New System.Drawing.Point(16, 91)
        Me.chkOnlyTwins.Name = "chkOnlyTwins"
        Me.chkOnlyTwins.Size = New System.Drawing.Size(160, 17)
        Me.chkOnlyTwins.TabIndex = 13
        Me.chkOnlyTwins.Text = "nur Dubletten anzeigen§§§§"
        Me.chkOnlyTwins.UseVisualStyleBackColor = True
        '
        'chkPlayNext
        '
        Me.chkPlayNext.AutoSize = True
        Me.chkPlayNext.Location = New System.Drawing.Point(16, 115)
        Me.chkPlayNext.Name = "chkPlayNext"
        Me.chkPlayNext.Size = New System.Drawing.Size(199, 17)
        Me.chkPlayNext.TabIndex = 14
        Me.chkPlayNext.Text = "automatisch zur nächsten Datei§§§§"
        Me.chkPlayNext.UseVisualStyleBackColor = True
        '
        'timNextFile
        '
        Me.timNextFile.Enabled = True
        '
        'lblPause
        '
        Me.lblPause.AutoSize = True
        Me.lblPause.Location = New System.Drawing.Point(16, 139)
        Me.lblPause.Name = "lblPause"
        Me.lblPause.Size = New System.Drawing.Size(154, 13)
        Me.lblPause.TabIndex = 15
        Me.lblPause.Text = "Pause dazwischen (Sek.):§§§§"
        '
        'txtPause
        '
        Me.txtPause.Location = New System.Drawing.Point(152, 148)
        Me.txtPause.Name = "txtPause"
        Me.txtPause.Size = New System.Drawing.Size(32, 20)
        Me.txtPause.TabIndex = 16
        Me.txtPause.Text = "0,3"
        '
        'cmdCreateRecordingList
        '
        Me.cmdCreateRecordingList.Location = New System.Drawing.Point(16, 288)
        Me.cmdCreateRecordingList.Name = "cmdCreateRecordingList"
        Me.cmdCreateRecordingList.Size = New System.Drawing.Size(168, 48)
        Me.cmdCreateRecordingList.TabIndex = 17
        Me.cmdCreateRecordingList.Text = "Nachvertonungsliste für oben eingestellte Sprache erstellen§§§§"
        Me.cmdCreateRecordingList.UseVisualStyleBackColor = True
        '
        'cmdPrintRecordingList
        '
        Me.cmdPrintRecordingList.Location = New System.Drawing.Point(16, 384)
        Me.cmdPrintRecordingList.Name = "cmdPrintRecordingList"
        Me.cmdPrintRecordingList.Size = New System.Drawing.Size(168, 26)
        Me.cmdPrintRecordingList.TabIndex = 18
        Me.cmdPrintRecordingList.Text = "Nachvertonungslisten drucken§§§§"
        Me.cmdPrintRecordingList.UseVisualStyleBackColor = True
        '
        'cmdMissingIPA
        '
        Me.cmdMissingIPA.Location = New System.Drawing.Point(192, 166)
        Me.cmdMissingIPA.Name = "cmdMissingIPA"
        Me.cmdMissingIPA.Size = New System.Drawing.Size(168, 40)
        Me.cmdMissingIPA.TabIndex = 19
        Me.cmdMissingIPA.Text = "LSPhonetic-Liste der fehlenden Transkriptionen erstellen§§§§"
        Me.cmdMissingIPA.UseVisualStyleBackColor = True
        '
        'lblIPAStatus
        '
        Me.lblIPAStatus.Location = New System.Drawing.Point(192, 209)
        Me.lblIPAStatus.Name = "lblIPAStatus"
        Me.lblIPAStatus.Size = New System.Drawing.Size(168, 40)
        Me.lblIPAStatus.TabIndex = 20
        '
        'cmdReadIPANew
        '
        Me.cmdReadIPANew.Location = New System.Drawing.Point(190, 124)
        Me.cmdReadIPANew.Name = "cmdReadIPANew"
        Me.cmdReadIPANew.Size = New System.Drawing.Size(168, 36)
        Me.cmdReadIPANew.TabIndex = 21
        Me.cmdReadIPANew.Text = "Übersicht der verwendeten Phoneme erstellen (neu)§§§§"
        Me.cmdReadIPANew.UseVisualStyleBackColor = True
        '
        'cmdWavTrim
        '
        Me.cmdWavTrim.Location = New System.Drawing.Point(192, 398)
        Me.cmdWavTrim.Name = "cmdWavTrim"
        Me.cmdWavTrim.Size = New System.Drawing.Size(168, 22)
        Me.cmdWavTrim.TabIndex = 22
        Me.cmdWavTrim.Text = "clsWavFile.Trim ausprobieren§§§§"
        Me.cmdWavTrim.UseVisualStyleBackColor = True
        '
        'cmdSumUpWavFiles
        '
        Me.cmdSumUpWavFiles.Location = New System.Drawing.Point(16, 416)
        Me.cmdSumUpWavFiles.Name = "cmdSumUpWavFiles"
        Me.cmdSumUpWavFiles.Size = New System.Drawing.Size(168, 48)
        Me.cmdSumUpWavFiles.TabIndex = 23
        Me.cmdSumUpWavFiles.Text = "MediaCollections der geschnittenen Vertonungen zusammenführen§§§§"
        Me.cmdSumUpWavFiles.UseVisualStyleBackColor = True
        '
        'lblSumUpStatus
        '
        Me.lblSumUpStatus.Location = New System.Drawing.Point(16, 468)
        Me.lblSumUpStatus.Name = "lblSumUpStatus"
        Me.lblSumUpStatus.Size = New System.Drawing.Size(168, 21)
        Me.lblSumUpStatus.TabIndex = 24
        '
        'pnlIPA
        '
        Me.pnlIPA.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlIPA.Controls.Add(Me.cboHAPILang)
        Me.pnlIPA.Controls.Add(Me.Label1)
        Me.pnlIPA.Controls.Add(Me.txtIPA)
        Me.pnlIPA.Controls.Add(Me.lblHAPI)
        Me.pnlIPA.Controls.Add(Me.lblIPAUnknwon)
        Me.pnlIPA.Location = New System.Drawing.Point(452, 422)
        Me.pnlIPA.Name = "pnlIPA"
        Me.pnlIPA.Size = New System.Drawing.Size(320, 56)
        Me.pnlIPA.TabIndex = 25
        '
        'cmdCutOldWav
        '
        Me.cmdCutOldWav.Location = New System.Drawing.Point(16, 216)
        Me.cmdCutOldWav.Name = "cmdCutOldWav"
        Me.cmdCutOldWav.Size = New System.Drawing.Size(168, 34)
        Me.cmdCutOldWav.TabIndex = 26
        Me.cmdCutOldWav.Text = "V2-Vertonungen nachschneiden§§§§"
        Me.cmdCutOldWav.UseVisualStyleBackColor = True
        '
        'lblStatusCutOldWav
        '
        Me.lblStatusCutOldWav.Location = New System.Drawing.Point(16, 256)
        Me.lblStatusCutOldWav.Name = "lblStatusCutOldWav"
        Me.lblStatusCutOldWav.Size = New System.Drawing.Size(168, 32)
        Me.lblStatusCutOldWav.TabIndex = 27
        '
        'txtDelMed
        '
        Me.txtDelMed.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtDelMed.Location = New System.Drawing.Point(609, 103)
        Me.txtDelMed.Multiline = True
        Me.txtDelMed.Name = "txtDelMed"
        Me.txtDelMed.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtDelMed.Size = New System.Drawing.Size(163, 313)
        Me.txtDelMed.TabIndex = 30
        '
        'cmdFindTwins
        '
        Me.cmdFindTwins.Location = New System.Drawing.Point(16, 492)
        Me.cmdFindTwins.Name = "cmdFindTwins"
        Me.cmdFindTwins.Size = New System.Drawing.Size(168, 26)
        Me.cmdFindTwins.TabIndex = 31
        Me.cmdFindTwins.Text = "Dubletten suchen§§§§"
        Me.cmdFindTwins.UseVisualStyleBackColor = True
        '
        'cmdCreateRecordingListAll
        '
        Me.cmdCreateRecordingListAll.Location = New System.Drawing.Point(16, 336)
        Me.cmdCreateRecordingListAll.Name = "cmdCreateRecordingListAll"
        Me.cmdCreateRecordingListAll.Size = New System.Drawing.Size(168, 40)
        Me.cmdCreateRecordingListAll.TabIndex = 32
        Me.cmdCreateRecordingListAll.Text = "Nachvertonungslisten für alle Sprachen erstellen§§§§"
        Me.cmdCreateRecordingListAll.UseVisualStyleBackColor = True
        '
        'cmdAudioTableStep1Add
        '
        Me.cmdAudioTableStep1Add.Location = New System.Drawing.Point(376, 15)
        Me.cmdAudioTableStep1Add.Name = "cmdAudioTableStep1Add"
        Me.cmdAudioTableStep1Add.Size = New System.Drawing.Size(112, 24)
        Me.cmdAudioTableStep1Add.TabIndex = 33
        Me.cmdAudioTableStep1Add.Text = "1. Umbenennen§§§§"
        Me.cmdAudioTableStep1Add.UseVisualStyleBackColor = True
        '
        'lblAudioTableStatus
        '
        Me.lblAudioTableStatus.Location = New System.Drawing.Point(376, 66)
        Me.lblAudioTableStatus.Name = "lblAudioTableStatus"
        Me.lblAudioTableStatus.Size = New System.Drawing.Size(352, 32)
        Me.lblAudioTableStatus.TabIndex = 34
        '
        'cmdIPASum
        '
        Me.cmdIPASum.Location = New System.Drawing.Point(192, 40)
        Me.cmdIPASum.Name = "cmdIPASum"
        Me.cmdIPASum.Size = New System.Drawing.Size(168, 36)
        Me.cmdIPASum.TabIndex = 35
        Me.cmdIPASum.Text = "Alle IPA-Transkriptionen zusammenfassen§§§§"
        Me.cmdIPASum.UseVisualStyleBackColor = True
        '
        'cmdTextSum
        '
        Me.cmdTextSum.Location = New System.Drawing.Point(190, 252)
        Me.cmdTextSum.Name = "cmdTextSum"
        Me.cmdTextSum.Size = New System.Drawing.Size(168, 26)
        Me.cmdTextSum.TabIndex = 36
        Me.cmdTextSum.Text = "Textbestand zusammenstellen"
        Me.cmdTextSum.UseVisualStyleBackColor = True
        '
        'lblTextSumStatus
        '
        Me.lblTextSumStatus.Location = New System.Drawing.Point(192, 281)
        Me.lblTextSumStatus.Name = "lblTextSumStatus"
        Me.lblTextSumStatus.Size = New System.Drawing.Size(168, 16)
        Me.lblTextSumStatus.TabIndex = 37
        '
        'cmdFindMis
        '
        Me.cmdFindMis.Location = New System.Drawing.Point(190, 300)
        Me.cmdFindMis.Name = "cmdFindMis"
        Me.cmdFindMis.Size = New System.Drawing.Size(168, 36)
        Me.cmdFindMis.TabIndex = 38
        Me.cmdFindMis.Text = "Fehlerliste: Fundorte und Vertonungen§§§§"
        Me.cmdFindMis.UseVisualStyleBackColor = True
        '
        'lblFindMisStatus
        '
        Me.lblFindMisStatus.Location = New System.Drawing.Point(192, 339)
        Me.lblFindMisStatus.Name = "lblFindMisStatus"
        Me.lblFindMisStatus.Size = New System.Drawing.Size(168, 16)
        Me.lblFindMisStatus.TabIndex = 39
        '
        'cmdDeleteMissingMP3
        '
        Me.cmdDeleteMissingMP3.Location = New System.Drawing.Point(192, 426)
        Me.cmdDeleteMissingMP3.Name = "cmdDeleteMissingMP3"
        Me.cmdDeleteMissingMP3.Size = New System.Drawing.Size(168, 35)
        Me.cmdDeleteMissingMP3.TabIndex = 40
        Me.cmdDeleteMissingMP3.Text = "fehlgeschlagene Dateien löschen§§§§"
        Me.cmdDeleteMissingMP3.UseVisualStyleBackColor = True
        '
        'cmdTestLowCompression
        '
        Me.cmdTestLowCompression.Location = New System.Drawing.Point(192, 358)
        Me.cmdTestLowCompression.Name = "cmdTestLowCompression"
        Me.cmdTestLowCompression.Size = New System.Drawing.Size(168, 34)
        Me.cmdTestLowCompression.TabIndex = 41
        Me.cmdTestLowCompression.Text = "Niedrigere Kompression testen§§§§"
        Me.cmdTestLowCompression.UseVisualStyleBackColor = True
        '
        'cmdAudioTableStep2Norm
        '
        Me.cmdAudioTableStep2Norm.Location = New System.Drawing.Point(488, 15)
        Me.cmdAudioTableStep2Norm.Name = "cmdAudioTableStep2Norm"
        Me.cmdAudioTableStep2Norm.Size = New System.Drawing.Size(112, 24)
        Me.cmdAudioTableStep2Norm.TabIndex = 42
        Me.cmdAudioTableStep2Norm.Text = "2. Normalisieren§§§§"
        Me.cmdAudioTableStep2Norm.UseVisualStyleBackColor = True
        '
        'cmdAudioTableStep3CodeToMP3
        '
        Me.cmdAudioTableStep3CodeToMP3.Location = New System.Drawing.Point(600, 15)
        Me.cmdAudioTableStep3CodeToMP3.Name = "cmdAudioTableStep3CodeToMP3"
        Me.cmdAudioTableStep3CodeToMP3.Size = New System.Drawing.Size(112, 24)
        Me.cmdAudioTableStep3CodeToMP3.TabIndex = 43
        Me.cmdAudioTableStep3CodeToMP3.Text = "3. MP3-Codieren§§§§"
        Me.cmdAudioTableStep3CodeToMP3.UseVisualStyleBackColor = True
        '
        'cmdAudioTableStep4Merge
        '
        Me.cmdAudioTableStep4Merge.Location = New System.Drawing.Point(376, 39)
        Me.cmdAudioTableStep4Merge.Name = "cmdAudioTableStep4Merge"
        Me.cmdAudioTableStep4Merge.Size = New System.Drawing.Size(112, 24)
        Me.cmdAudioTableStep4Merge.TabIndex = 44
        Me.cmdAudioTableStep4Merge.Text = "4. Zusammenfügen§§§§"
        Me.cmdAudioTableStep4Merge.UseVisualStyleBackColor = True
        '
        'cmdCreateRecordingListByProduct
        '
        Me.cmdCreateRecordingListByProduct.Location = New System.Drawing.Point(488, 39)
        Me.cmdCreateRecordingListByProduct.Name = "cmdCreateRecordingListByProduct"
        Me.cmdCreateRecordingListByProduct.Size = New System.Drawing.Size(112, 24)
        Me.cmdCreateRecordingListByProduct.TabIndex = 46
        Me.cmdCreateRecordingListByProduct.Text = "5. Fehlende suchen§§§§"
        Me.cmdCreateRecordingListByProduct.UseVisualStyleBackColor = True
        '
        'cmdAudioTableStep6AddIPA
        '
        Me.cmdAudioTableStep6AddIPA.Location = New System.Drawing.Point(600, 39)
        Me.cmdAudioTableStep6AddIPA.Name = "cmdAudioTableStep6AddIPA"
        Me.cmdAudioTableStep6AddIPA.Size = New System.Drawing.Size(112, 24)
        Me.cmdAudioTableStep6AddIPA.TabIndex = 47
        Me.cmdAudioTableStep6AddIPA.Text = "6. IPA hinzufügen§§§§"
        Me.cmdAudioTableStep6AddIPA.UseVisualStyleBackColor = True
        '
        'cmdRTFCollections
        '
        Me.cmdRTFCollections.Location = New System.Drawing.Point(192, 12)
        Me.cmdRTFCollections.Name = "cmdRTFCollections"
        Me.cmdRTFCollections.Size = New System.Drawing.Size(168, 22)
        Me.cmdRTFCollections.TabIndex = 48
        Me.cmdRTFCollections.Text = "Rich-Text-Dateien zusammenstellen§§§§"
        Me.cmdRTFCollections.UseVisualStyleBackColor = True
        '
        'frmZMediaColl
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(784, 530)
        Me.Controls.Add(Me.cmdRTFCollections)
        Me.Controls.Add(Me.cmdTestLowCompression)
        Me.Controls.Add(Me.cmdDeleteMissingMP3)
        Me.Controls.Add(Me.lblFindMisStatus)
        Me.Controls.Add(Me.cmdFindMis)
        Me.Controls.Add(Me.lblTextSumStatus)
        Me.Controls.Add(Me.cmdTextSum)
        Me.Controls.Add(Me.cmdIPASum)
        Me.Controls.Add(Me.cmdWavTrim)
        Me.Controls.Add(Me.cmdReadIPANew)
        Me.Controls.Add(Me.lblIPAStatus)
        Me.Controls.Add(Me.cmdMissingIPA)
        Me.Controls.Add(Me.cmdReadIPA)
        Me.Controls.Add(Me.cmdAudioTableStep6AddIPA)
        Me.Controls.Add(Me.cmdCreateRecordingListByProduct)
        Me.Controls.Add(Me.cmdAudioTableStep4Merge)
        Me.Controls.Add(Me.cmdAudioTableStep3CodeToMP3)
        Me.Controls.Add(Me.cmdAudioTableStep2Norm)
        Me.Controls.Add(Me.lblAudioTableStatus)
        Me.Controls.Add(Me.cmdAudioTableStep1Add)
        Me.Controls.Add(Me.cmdCreateRecordingListAll)
        Me.Controls.Add(Me.cmdFindTwins)
        Me.Controls.Add(Me.txtDelMed)
        Me.Controls.Add(Me.lblStatusCutOldWav)
        Me.Controls.Add(Me.cmdCutOldWav)
        Me.Controls.Add(Me.pnlIPA)
        Me.Controls.Add(Me.lblSumUpStatus)
        Me.Controls.Add(Me.cmdSumUpWavFiles)
        Me.Controls.Add(Me.cmdPrintRecordingList)
        Me.Controls.Add(Me.cmdCreateRecordingList)
        Me.Controls.Add(Me.txtPause)
        Me.Controls.Add(Me.lblPause)
        Me.Controls.Add(Me.chkPlayNext)
        Me.Controls.Add(Me.chkOnlyTwins)
        Me.Controls.Add(Me.lstMediaColl)
        Me.Controls.Add(Me.cmdLoadMediaColl)
        Me.Controls.Add(Me.lblLang)
        Me.Controls.Add(Me.cboLang)
        Me.Controls.Add(Me.cmdCreateMediaColl)
        Me.Controls.Add(Me.cmdCancel)
        Me.Name = "frmZMediaColl"
        Me.ShowIcon = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.pnlIPA.ResumeLayout(False)
        Me.pnlIPA.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents cmdCreateMediaColl As System.Windows.Forms.Button
    Friend WithEvents txtIPA As System.Windows.Forms.TextBox
    Friend WithEvents lblHAPI As System.Windows.Forms.Label
    Friend WithEvents lblIPAUnknwon As System.Windows.Forms.Label
    Friend WithEvents cboHAPILang As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cmdReadIPA As System.Windows.Forms.Button
    Friend WithEvents cboLang As System.Windows.Forms.ComboBox
    Friend WithEvents lblLang As System.Windows.Forms.Label
    Friend WithEvents cmdLoadMediaColl As System.Windows.Forms.Button
    Friend WithEvents lstMediaColl As System.Windows.Forms.ListBox
    Friend WithEvents chkOnlyTwins As System.Windows.Forms.CheckBox
    Friend WithEvents chkPlayNext As System.Windows.Forms.CheckBox
    Friend WithEvents timNextFile As System.Windows.Forms.Timer
    Friend WithEvents lblPause As System.Windows.Forms.Label
    Friend WithEvents txtPause As System.Windows.Forms.TextBox
    Friend WithEvents cmdCreateRecordingList As System.Windows.Forms.Button
    Friend WithEvents cmdPrintRecordingList As System.Windows.Forms.Button
    Friend WithEvents pdoc As System.Drawing.Printing.PrintDocument
    Friend WithEvents cmdMissingIPA As System.Windows.Forms.Button
    Friend WithEvents lblIPAStatus As System.Windows.Forms.Label
    Friend WithEvents cmdReadIPANew As System.Windows.Forms.Button
    Friend WithEvents cmdWavTrim As System.Windows.Forms.Button
    Friend WithEvents cmdSumUpWavFiles As System.Windows.Forms.Button
    Friend WithEvents lblSumUpStatus As System.Windows.Forms.Label
    Friend WithEvents pnlIPA As System.Windows.Forms.Panel
    Friend WithEvents cmdCutOldWav As System.Windows.Forms.Button
    Friend WithEvents lblStatusCutOldWav As System.Windows.Forms.Label
    Friend WithEvents txtDelMed As System.Windows.Forms.TextBox
    Friend WithEvents cmdFindTwins As System.Windows.Forms.Button
    Friend WithEvents cmdCreateRecordingListAll As System.Windows.Forms.Button
    Friend WithEvents cmdAudioTableStep1Add As System.Windows.Forms.Button
    Friend WithEvents lblAudioTableStatus As System.Windows.Forms.Label
    Friend WithEvents cmdIPASum As System.Windows.Forms.Button
    Friend WithEvents cmdTextSum As System.Windows.Forms.Button
    Friend WithEvents lblTextSumStatus As System.Windows.Forms.Label
    Friend WithEvents cmdFindMis As System.Windows.Forms.Button
    Friend WithEvents lblFindMisStatus As System.Windows.Forms.Label
    Friend WithEvents cmdDeleteMissingMP3 As System.Windows.Forms.Button
    Friend WithEvents cmdTestLowCompression As System.Windows.Forms.Button
    Friend WithEvents cmdAudioTableStep2Norm As System.Windows.Forms.Button
    Friend WithEvents cmdAudioTableStep3CodeToMP3 As System.Windows.Forms.Button
    Friend WithEvents cmdAudioTableStep4Merge As System.Windows.Forms.Button
    Friend WithEvents cmdCreateRecordingListByProduct As System.Windows.Forms.Button
    Friend WithEvents cmdAudioTableStep6AddIPA As System.Windows.Forms.Button
    Friend WithEvents cmdRTFCollections As System.Windows.Forms.Button
End Class
