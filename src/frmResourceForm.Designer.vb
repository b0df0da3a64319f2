<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmResourceForm
#Region "Vom Windows Form Designer generierter Code "
    <System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(Disposing)
    End Sub
    'Wird vom Windows Form Designer benötigt.
    Private components As System.ComponentModel.IContainer
    Public ToolTip1 As System.Windows.Forms.ToolTip
	Public WithEvents picHint As System.Windows.Forms.PictureBox
	'Hinweis: Die folgende Prozedur ist für den Windows Form Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form Designer möglich.
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmResourceForm))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.picFileDirTextCollOpen = New System.Windows.Forms.PictureBox
        Me.picFileDirTextCollNew = New System.Windows.Forms.PictureBox
        Me.picFileDirTextCollClosed = New System.Windows.Forms.PictureBox
        Me.picFileDirVFOpen = New System.Windows.Forms.PictureBox
        Me.picFileDirVFNew = New System.Windows.Forms.PictureBox
        Me.picFileDirVFClosed = New System.Windows.Forms.PictureBox
        Me.picFileDirFolderOpen = New System.Windows.Forms.PictureBox
        Me.picFileDirFolderNew = New System.Windows.Forms.PictureBox
        Me.picFileDirFolderClosed = New System.Windows.Forms.PictureBox
        Me.picChapDirFileOpen = New System.Windows.Forms.PictureBox
        Me.picChapDirFileClosed = New System.Windows.Forms.PictureBox
        Me.picChapDirFolderOpen = New System.Windows.Forms.PictureBox
        Me.picChapDirFolderClosed = New System.Windows.Forms.PictureBox
        Me.picHint = New System.Windows.Forms.PictureBox
        Me.picFileDirDownload = New System.Windows.Forms.PictureBox
        Me.picFileDirVFTutOpen = New System.Windows.Forms.PictureBox
        Me.picFileDirVFTutClosed = New System.Windows.Forms.PictureBox
        Me.picFileDirFolderTutClosed = New System.Windows.Forms.PictureBox
        Me.picFileDirFolderTutOpen = New System.Windows.Forms.PictureBox
        Me.imlInfoSentAudio = New System.Windows.Forms.ImageList(Me.components)
        Me.imlRecReplayLarge = New System.Windows.Forms.ImageList(Me.components)
        Me.imlButtonMid = New System.Windows.Forms.ImageList(Me.components)
        Me.imlButtonLR = New System.Windows.Forms.ImageList(Me.components)
        Me.imlButtonTB = New System.Windows.Forms.ImageList(Me.components)
        Me.imlButtonMidLong = New System.Windows.Forms.ImageList(Me.components)
        Me.imlView = New System.Windows.Forms.ImageList(Me.components)
        Me.imlRecReplaySmall = New System.Windows.Forms.ImageList(Me.components)
        CType(Me.picFileDirTextCollOpen, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picFileDirTextCollNew, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picFileDirTextCollClosed, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picFileDirVFOpen, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picFileDirVFNew, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picFileDirVFClosed, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picFileDirFolderOpen, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picFileDirFolderNew, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picFileDirFolderClosed, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picChapDirFileOpen, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picChapDirFileClosed, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picChapDirFolderOpen, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picChapDirFolderClosed, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picHint, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picFileDirDownload, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picFileDirVFTutOpen, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picFileDirVFTutClosed, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picFileDirFolderTutClosed, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picFileDirFolderTutOpen, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'picFileDirTextCollOpen
        '
        Me.picFileDirTextCollOpen.Image = My.Resources.Resources.FileDirTextCollOpen
        Me.picFileDirTextCollOpen.Location = New System.Drawing.Point(40, 104)
        Me.picFileDirTextCollOpen.Name = "picFileDirTextCollOpen"
        Me.picFileDirTextCollOpen.Size = New System.Drawing.Size(16, 15)
        Me.picFileDirTextCollOpen.TabIndex = 44
        Me.picFileDirTextCollOpen.TabStop = False
        '
        'picFileDirTextCollNew
        '
        Me.picFileDirTextCollNew.Image = My.Resources.Resources.FileDirTextCollNew
        Me.picFileDirTextCollNew.Location = New System.Drawing.Point(64, 104)
        Me.picFileDirTextCollNew.Name = "picFileDirTextCollNew"
        Me.picFileDirTextCollNew.Size = New System.Drawing.Size(16, 15)
        Me.picFileDirTextCollNew.TabIndex = 43
        Me.picFileDirTextCollNew.TabStop = False
        '
        'picFileDirTextCollClosed
        '
        Me.picFileDirTextCollClosed.Image = My.Resources.Resources.FileDirTextCollClosed
        Me.picFileDirTextCollClosed.Location = New System.Drawing.Point(16, 104)
        Me.picFileDirTextCollClosed.Name = "picFileDirTextCollClosed"
        Me.picFileDirTextCollClosed.Size = New System.Drawing.Size(16, 15)
        Me.picFileDirTextCollClosed.TabIndex = 42
        Me.picFileDirTextCollClosed.TabStop = False
        '
        'picFileDirVFOpen
        '
        Me.picFileDirVFOpen.Image = My.Resources.Resources.FileDirVFOpen
        Me.picFileDirVFOpen.Location = New System.Drawing.Point(40, 80)
        Me.picFileDirVFOpen.Name = "picFileDirVFOpen"
        Me.picFileDirVFOpen.Size = New System.Drawing.Size(18, 14)
        Me.picFileDirVFOpen.TabIndex = 41
        Me.picFileDirVFOpen.TabStop = False
        '
        'picFileDirVFNew
        '
        Me.picFileDirVFNew.Image = My.Resources.Resources.FileDirVFNew
        Me.picFileDirVFNew.Location = New System.Drawing.Point(64, 80)
        Me.picFileDirVFNew.Name = "picFileDirVFNew"
        Me.picFileDirVFNew.Size = New System.Drawing.Size(18, 14)
        Me.picFileDirVFNew.TabIndex = 40
        Me.picFileDirVFNew.TabStop = False
        '
        'picFileDirVFClosed
        '
        Me.picFileDirVFClosed.Image = My.Resources.Resources.FileDirVFClosed
        Me.picFileDirVFClosed.Location = New System.Drawing.Point(16, 80)
        Me.picFileDirVFClosed.Name = "picFileDirVFClosed"
        Me.picFileDirVFClosed.Size = New System.Drawing.Size(18, 14)
        Me.picFileDirVFClosed.TabIndex = 39
        Me.picFileDirVFClosed.TabStop = False
        '
        'picFileDirFolderOpen
        '
        Me.picFileDirFolderOpen.Image = My.Resources.Resources.FileDirFolderOpen
        Me.picFileDirFolderOpen.Location = New System.Drawing.Point(40, 56)
        Me.picFileDirFolderOpen.Name = "picFileDirFolderOpen"
        Me.picFileDirFolderOpen.Size = New System.Drawing.Size(18, 14)
        Me.picFileDirFolderOpen.TabIndex = 38
        Me.picFileDirFolderOpen.TabStop = False
        '
        'picFileDirFolderNew
        '
        Me.picFileDirFolderNew.Image = My.Resources.Resources.FileDirFolderNew
        Me.picFileDirFolderNew.Location = New System.Drawing.Point(64, 56)
        Me.picFileDirFolderNew.Name = "picFileDirFolderNew"
        Me.picFileDirFolderNew.Size = New System.Drawing.Size(18, 14)
        Me.picFileDirFolderNew.TabIndex = 37
        Me.picFileDirFolderNew.TabStop = False
        '
        'picFileDirFolderClosed
        '
        Me.picFileDirFolderClosed.Image = My.Resources.Resources.FileDirFolderClosed
        Me.picFileDirFolderClosed.Location = New System.Drawing.Point(16, 56)
        Me.picFileDirFolderClosed.Name = "picFileDirFolderClosed"
        Me.picFileDirFolderClosed.Size = New System.Drawing.Size(18, 14)
        Me.picFileDirFolderClosed.TabIndex = 36
        Me.picFileDirFolderClosed.TabStop = False
        '
        'picChapDirFileOpen
        '
        Me.picChapDirFileOpen.Image = My.Resources.Resources.ChapDirFileOpen
        Me.picChapDirFileOpen.Location = New System.Drawing.Point(40, 32)
        Me.picChapDirFileOpen.Name = "picChapDirFileOpen"
        Me.picChapDirFileOpen.Size = New System.Drawing.Size(10, 11)
        Me.picChapDirFileOpen.TabIndex = 35
        Me.picChapDirFileOpen.TabStop = False
        '
        'picChapDirFileClosed
        '
        Me.picChapDirFileClosed.Image = My.Resources.Resources.ChapDirFileClosed
        Me.picChapDirFileClosed.Location = New System.Drawing.Point(16, 32)
        Me.picChapDirFileClosed.Name = "picChapDirFileClosed"
        Me.picChapDirFileClosed.Size = New System.Drawing.Size(10, 11)
        Me.picChapDirFileClosed.TabIndex = 34
        Me.picChapDirFileClosed.TabStop = False
        '
        'picChapDirFolderOpen
        '
        Me.picChapDirFolderOpen.Image = My.Resources.Resources.ChapDirFolderOpen
        Me.picChapDirFolderOpen.Location = New System.Drawing.Point(40, 8)
        Me.picChapDirFolderOpen.Name = "picChapDirFolderOpen"
        Me.picChapDirFolderOpen.Size = New System.Drawing.Size(22, 12)
        Me.picChapDirFolderOpen.TabIndex = 33
        Me.picChapDirFolderOpen.TabStop = False
        '
        'picChapDirFolderClosed
        '
        Me.picChapDirFolderClosed.Image = My.Resources.Resources.ChapDirFolderClosed
        Me.picChapDirFolderClosed.Location = New System.Drawing.Point(16, 8)
        Me.picChapDirFolderClosed.Name = "picChapDirFolderClosed"
        Me.picChapDirFolderClosed.Size = New System.Drawing.Size(16, 14)
        Me.picChapDirFolderClosed.TabIndex = 32
        Me.picChapDirFolderClosed.TabStop = False
        '
        'picHint
        '
        Me.picHint.Cursor = System.Windows.Forms.Cursors.Default
        Me.picHint.Image = CType(resources.GetObject("picHint.Image"), System.Drawing.Image)
        Me.picHint.Location = New System.Drawing.Point(16, 128)
        Me.picHint.Name = "picHint"
        Me.picHint.Size = New System.Drawing.Size(16, 16)
        Me.picHint.TabIndex = 31
        Me.picHint.TabStop = False
        '
        'picFileDirDownload
        '
        Me.picFileDirDownload.Image = My.Resources.Resources.FileDirDownload
        Me.picFileDirDownload.Location = New System.Drawing.Point(40, 128)
        Me.picFileDirDownload.Name = "picFileDirDownload"
        Me.picFileDirDownload.Size = New System.Drawing.Size(18, 14)
        Me.picFileDirDownload.TabIndex = 45
        Me.picFileDirDownload.TabStop = False
        '
        'picFileDirVFTutOpen
        '
        Me.picFileDirVFTutOpen.Image = My.Resources.Resources.FileDirVFTutOpen
        Me.picFileDirVFTutOpen.Location = New System.Drawing.Point(112, 80)
        Me.picFileDirVFTutOpen.Name = "picFileDirVFTutOpen"
        Me.picFileDirVFTutOpen.Size = New System.Drawing.Size(18, 14)
        Me.picFileDirVFTutOpen.TabIndex = 47
        Me.picFileDirVFTutOpen.TabStop = False
        '
        'picFileDirVFTutClosed
        '
        Me.picFileDirVFTutClosed.Image = My.Resources.Resources.FileDirVFTutClosed
        Me.picFileDirVFTutClosed.Location = New System.Drawing.Point(88, 80)
        Me.picFileDirVFTutClosed.Name = "picFileDirVFTutClosed"
        Me.picFileDirVFTutClosed.Size = New System.Drawing.Size(18, 14)
        Me.picFileDirVFTutClosed.TabIndex = 46
        Me.picFileDirVFTutClosed.TabStop = False
        '
        'picFileDirFolderTutClosed
        '
        Me.picFileDirFolderTutClosed.Image = My.Resources.Resources.FileDirFolderTutClosed
        Me.picFileDirFolderTutClosed.Location = New System.Drawing.Point(88, 56)
        Me.picFileDirFolderTutClosed.Name = "picFileDirFolderTutClosed"
        Me.picFileDirFolderTutClosed.Size = New System.Drawing.Size(18, 14)
        Me.picFileDirFolderTutClosed.TabIndex = 48
        Me.picFileDirFolderTutClosed.TabStop = False
        '
        'picFileDirFolderTutOpen
        '
        Me.picFileDirFolderTutOpen.Image = My.Resources.Resources.FileDirFolderTutOpen
        Me.picFileDirFolderTutOpen.Location = New System.Drawing.Point(112, 56)
        Me.picFileDirFolderTutOpen.Name = "picFileDirFolderTutOpen"
        Me.picFileDirFolderTutOpen.Size = New System.Drawing.Size(18, 14)
        Me.picFileDirFolderTutOpen.TabIndex = 49
        Me.picFileDirFolderTutOpen.TabStop = False
        '
        'imlInfoSentAudio
        '
        Me.imlInfoSentAudio.ImageStream = CType(resources.GetObject("imlInfoSentAudio.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imlInfoSentAudio.TransparentColor = System.Drawing.Color.Transparent
        Me.imlInfoSentAudio.Images.SetKeyName(0, "Info_D.bmp")
        Me.imlInfoSentAudio.Images.SetKeyName(1, "Info_H.bmp")
        Me.imlInfoSentAudio.Images.SetKeyName(2, "Info_I.bmp")
        Me.imlInfoSentAudio.Images.SetKeyName(3, "Info_N.bmp")
        Me.imlInfoSentAudio.Images.SetKeyName(4, "Infos_D.bmp")
        Me.imlInfoSentAudio.Images.SetKeyName(5, "Infos_H.bmp")
        Me.imlInfoSentAudio.Images.SetKeyName(6, "Infos_I.bmp")
        Me.imlInfoSentAudio.Images.SetKeyName(7, "Infos_N.bmp")
        Me.imlInfoSentAudio.Images.SetKeyName(8, "Sent_D.bmp")
        Me.imlInfoSentAudio.Images.SetKeyName(9, "Sent_H.bmp")
        Me.imlInfoSentAudio.Images.SetKeyName(10, "Sent_I.bmp")
        Me.imlInfoSentAudio.Images.SetKeyName(11, "Sent_N.bmp")
        Me.imlInfoSentAudio.Images.SetKeyName(12, "Sents_D.bmp")
        Me.imlInfoSentAudio.Images.SetKeyName(13, "Sents_H.bmp")
        Me.imlInfoSentAudio.Images.SetKeyName(14, "Sents_I.bmp")
        Me.imlInfoSentAudio.Images.SetKeyName(15, "Sents_N.bmp")
        Me.imlInfoSentAudio.Images.SetKeyName(16, "Audio_A.bmp")
        Me.imlInfoSentAudio.Images.SetKeyName(17, "Audio_D.bmp")
        Me.imlInfoSentAudio.Images.SetKeyName(18, "Audio_H.bmp")
        Me.imlInfoSentAudio.Images.SetKeyName(19, "Audio_I.bmp")
        Me.imlInfoSentAudio.Images.SetKeyName(20, "Audio_N.bmp")
        Me.imlInfoSentAudio.Images.SetKeyName(21, "Audios_A.bmp")
        Me.imlInfoSentAudio.Images.SetKeyName(22, "Audios_D.bmp")
        Me.imlInfoSentAudio.Images.SetKeyName(23, "Audios_H.bmp")
        Me.imlInfoSentAudio.Images.SetKeyName(24, "Audios_I.bmp")
        Me.imlInfoSentAudio.Images.SetKeyName(25, "Audios_N.bmp")
        '
        'imlRecReplayLarge
        '
        Me.imlRecReplayLarge.ImageStream = CType(resources.GetObject("imlRecReplayLarge.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imlRecReplayLarge.TransparentColor = System.Drawing.Color.Transparent
        Me.imlRecReplayLarge.Images.SetKeyName(0, "Record_D.bmp")
        Me.imlRecReplayLarge.Images.SetKeyName(1, "Record_H.bmp")
        Me.imlRecReplayLarge.Images.SetKeyName(2, "Record_I.bmp")
        Me.imlRecReplayLarge.Images.SetKeyName(3, "Record_N.bmp")
        Me.imlRecReplayLarge.Images.SetKeyName(4, "RecordSel_D.bmp")
        Me.imlRecReplayLarge.Images.SetKeyName(5, "RecordSel_H.bmp")
        Me.imlRecReplayLarge.Images.SetKeyName(6, "RecordSel_N.bmp")
        Me.imlRecReplayLarge.Images.SetKeyName(7, "Replay_D.bmp")
        Me.imlRecReplayLarge.Images.SetKeyName(8, "Replay_H.bmp")
        Me.imlRecReplayLarge.Images.SetKeyName(9, "Replay_I.bmp")
        Me.imlRecReplayLarge.Images.SetKeyName(10, "Replay_N.bmp")
        Me.imlRecReplayLarge.Images.SetKeyName(11, "ReplaySel_D.bmp")
        Me.imlRecReplayLarge.Images.SetKeyName(12, "ReplaySel_H.bmp")
        Me.imlRecReplayLarge.Images.SetKeyName(13, "ReplaySel_N.bmp")
        '
        'imlButtonMid
        '
        Me.imlButtonMid.ImageStream = CType(resources.GetObject("imlButtonMid.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imlButtonMid.TransparentColor = System.Drawing.Color.Transparent
        Me.imlButtonMid.Images.SetKeyName(0, "ButtonMid_D.bmp")
        Me.imlButtonMid.Images.SetKeyName(1, "ButtonMid_H.bmp")
        Me.imlButtonMid.Images.SetKeyName(2, "ButtonMid_N.bmp")
        Me.imlButtonMid.Images.SetKeyName(3, "ButtonMidSel_D.bmp")
        Me.imlButtonMid.Images.SetKeyName(4, "ButtonMidSel_H.bmp")
        Me.imlButtonMid.Images.SetKeyName(5, "ButtonMidSel_N.bmp")
        '
        'imlButtonLR
        '
        Me.imlButtonLR.ImageStream = CType(resources.GetObject("imlButtonLR.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imlButtonLR.TransparentColor = System.Drawing.Color.Transparent
        Me.imlButtonLR.Images.SetKeyName(0, "ButtonLR_D.bmp")
        Me.imlButtonLR.Images.SetKeyName(1, "ButtonLR_H.bmp")
        Me.imlButtonLR.Images.SetKeyName(2, "ButtonLR_N.bmp")
        '
        'imlButtonTB
        '
        Me.imlButtonTB.ImageStream = CType(resources.GetObject("imlButtonTB.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imlButtonTB.TransparentColor = System.Drawing.Color.Transparent
        Me.imlButtonTB.Images.SetKeyName(0, "ButtonTB_D.bmp")
        Me.imlButtonTB.Images.SetKeyName(1, "ButtonTB_H.bmp")
        Me.imlButtonTB.Images.SetKeyName(2, "ButtonTB_N.bmp")
        '
        'imlButtonMidLong
        '
        Me.imlButtonMidLong.ImageStream = CType(resources.GetObject("imlButtonMidLong.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imlButtonMidLong.TransparentColor = System.Drawing.Color.Transparent
        Me.imlButtonMidLong.Images.SetKeyName(0, "ButtonMidLong_D.bmp")
        Me.imlButtonMidLong.Images.SetKeyName(1, "ButtonMidLong_H.bmp")
        Me.imlButtonMidLong.Images.SetKeyName(2, "ButtonMidLong_N.bmp")
        '
        'imlView
        '
        Me.imlView.ImageStream = CType(resources.GetObject("imlView.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imlView.TransparentColor = System.Drawing.Color.White
        Me.imlView.Images.SetKeyName(0, "ViewBoth_D.bmp")
        Me.imlView.Images.SetKeyName(1, "ViewBoth_H.bmp")
        Me.imlView.Images.SetKeyName(2, "ViewBoth_N.bmp")
        Me.imlView.Images.SetKeyName(3, "ViewLeft_D.bmp")
        Me.imlView.Images.SetKeyName(4, "ViewLeft_H.bmp")
        Me.imlView.Images.SetKeyName(5, "ViewLeft_N.bmp")
        Me.imlView.Images.SetKeyName(6, "ViewRight_D.bmp")
        Me.imlView.Images.SetKeyName(7, "ViewRight_H.bmp")
        Me.imlView.Images.SetKeyName(8, "ViewRight_N.bmp")
        Me.imlView.Images.SetKeyName(9, "ViewBothSel_D.bmp")
        Me.imlView.Images.SetKeyName(10, "ViewBothSel_H.bmp")
        Me.imlView.Images.SetKeyName(11, "ViewBothSel_N.bmp")
        Me.imlView.Images.SetKeyName(12, "ViewLeftSel_D.bmp")
        Me.imlView.Images.SetKeyName(13, "ViewLeftSel_H.bmp")
        Me.imlView.Images.SetKeyName(14, "ViewLeftSel_N.bmp")
        Me.imlView.Images.SetKeyName(15, "ViewRightSel_D.bmp")
        Me.imlView.Images.SetKeyName(16, "ViewRightSel_H.bmp")
        Me.imlView.Images.SetKeyName(17, "ViewRightSel_N.bmp")
        '
        'imlRecReplaySmall
        '
        Me.imlRecReplaySmall.ImageStream = CType(resources.GetObject("imlRecReplaySmall.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imlRecReplaySmall.TransparentColor = System.Drawing.Color.Transparent
        Me.imlRecReplaySmall.Images.SetKeyName(0, "Record_D.bmp")
        Me.imlRecReplaySmall.Images.SetKeyName(1, "Record_H.bmp")
        Me.imlRecReplaySmall.Images.SetKeyName(2, "Record_I.bmp")
        Me.imlRecReplaySmall.Images.SetKeyName(3, "Record_N.bmp")
        Me.imlRecReplaySmall.Images.SetKeyName(4, "RecordSel_D.bmp")
        Me.imlRecReplaySmall.Images.SetKeyName(5, "RecordSel_H.bmp")
        Me.imlRecReplaySmall.Images.SetKeyName(6, "RecordSel_N.bmp")
        Me.imlRecReplaySmall.Images.SetKeyName(7, "Replay_D.bmp")
        Me.imlRecReplaySmall.Images.SetKeyName(8, "Replay_H.bmp")
        Me.imlRecReplaySmall.Images.SetKeyName(9, "Replay_I.bmp")
        Me.imlRecReplaySmall.Images.SetKeyName(10, "Replay_N.bmp")
        Me.imlRecReplaySmall.Images.SetKeyName(11, "ReplaySel_D.bmp")
        Me.imlRecReplaySmall.Images.SetKeyName(12, "ReplaySel_H.bmp")
        Me.imlRecReplaySmall.Images.SetKeyName(13, "ReplaySel_N.bmp")
        '
        'frmResourceForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(794, 540)
        Me.Controls.Add(Me.picFileDirFolderTutOpen)
        Me.Controls.Add(Me.picFileDirFolderTutClosed)
        Me.Controls.Add(Me.picFileDirVFTutOpen)
        Me.Controls.Add(Me.picFileDirVFTutClosed)
        Me.Controls.Add(Me.picFileDirDownload)
        Me.Controls.Add(Me.picFileDirTextCollOpen)
        Me.Controls.Add(Me.picFileDirTextCollNew)
        Me.Controls.Add(Me.picFileDirTextCollClosed)
        Me.Controls.Add(Me.picFileDirVFOpen)
        Me.Controls.Add(Me.picFileDirVFNew)
        Me.Controls.Add(Me.picFileDirVFClosed)
        Me.Controls.Add(Me.picFileDirFolderOpen)
        Me.Controls.Add(Me.picFileDirFolderNew)
        Me.Controls.Add(Me.picFileDirFolderClosed)
        Me.Controls.Add(Me.picChapDirFileOpen)
        Me.Controls.Add(Me.picChapDirFileClosed)
        Me.Controls.Add(Me.picChapDirFolderOpen)
        Me.Controls.Add(Me.picChapDirFolderClosed)
        Me.Controls.Add(Me.picHint)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.HelpButton = True
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(2, -3)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmResourceForm"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        CType(Me.picFileDirTextCollOpen, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picFileDirTextCollNew, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picFileDirTextCollClosed, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picFileDirVFOpen, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picFileDirVFNew, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picFileDirVFClosed, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picFileDirFolderOpen, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picFileDirFolderNew, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picFileDirFolderClosed, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picChapDirFileOpen, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picChapDirFileClosed, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picChapDirFolderOpen, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picChapDirFolderClosed, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picHint, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picFileDirDownload, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picFileDirVFTutOpen, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picFileDirVFTutClosed, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picFileDirFolderTutClosed, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picFileDirFolderTutOpen, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents picChapDirFolderClosed As System.Windows.Forms.PictureBox
    Friend WithEvents picChapDirFolderOpen As System.Windows.Forms.PictureBox
    Friend WithEvents picChapDirFileClosed As System.Windows.Forms.PictureBox
    Friend WithEvents picChapDirFileOpen As System.Windows.Forms.PictureBox
    Friend WithEvents picFileDirFolderClosed As System.Windows.Forms.PictureBox
    Friend WithEvents picFileDirFolderNew As System.Windows.Forms.PictureBox
    Friend WithEvents picFileDirFolderOpen As System.Windows.Forms.PictureBox
    Friend WithEvents picFileDirVFClosed As System.Windows.Forms.PictureBox
    Friend WithEvents picFileDirVFNew As System.Windows.Forms.PictureBox
    Friend WithEvents picFileDirVFOpen As System.Windows.Forms.PictureBox
    Friend WithEvents picFileDirTextCollClosed As System.Windows.Forms.PictureBox
    Friend WithEvents picFileDirTextCollNew As System.Windows.Forms.PictureBox
    Friend WithEvents picFileDirTextCollOpen As System.Windows.Forms.PictureBox
    Friend WithEvents picFileDirDownload As System.Windows.Forms.PictureBox
    Friend WithEvents picFileDirVFTutOpen As System.Windows.Forms.PictureBox
    Friend WithEvents picFileDirVFTutClosed As System.Windows.Forms.PictureBox
    Friend WithEvents picFileDirFolderTutClosed As System.Windows.Forms.PictureBox
    Friend WithEvents picFileDirFolderTutOpen As System.Windows.Forms.PictureBox
    Friend WithEvents imlInfoSentAudio As System.Windows.Forms.ImageList
    Friend WithEvents imlRecReplayLarge As System.Windows.Forms.ImageList
    Friend WithEvents imlButtonMid As System.Windows.Forms.ImageList
    Friend WithEvents imlButtonLR As System.Windows.Forms.ImageList
    Friend WithEvents imlButtonTB As System.Windows.Forms.ImageList
    Friend WithEvents imlButtonMidLong As System.Windows.Forms.ImageList
    Friend WithEvents imlView As System.Windows.Forms.ImageList
    Friend WithEvents imlRecReplaySmall As System.Windows.Forms.ImageList
#End Region
End Class
