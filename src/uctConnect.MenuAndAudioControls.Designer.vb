Partial Class uctConnect
    Inherits System.Windows.Forms.UserControl

    Friend WithEvents lblImgInfoCapt_5 As System.Windows.Forms.Label
    Friend WithEvents lblImgInfoCapt_4 As System.Windows.Forms.Label
    Friend WithEvents lblImgInfoCapt_3 As System.Windows.Forms.Label
    Friend WithEvents lblImgInfoCapt_2 As System.Windows.Forms.Label
    Friend WithEvents lblImgInfoCapt_1 As System.Windows.Forms.Label
    Friend WithEvents lblImgInfoCapt_0 As System.Windows.Forms.Label
    Friend WithEvents imlInfoCapt As System.Windows.Forms.ImageList
    Friend WithEvents tmrHapiError As System.Windows.Forms.Timer

    Friend WithEvents picInfo As System.Windows.Forms.PictureBox
    Friend WithEvents picScreen As System.Windows.Forms.PictureBox
    Friend WithEvents pnlGame As System.Windows.Forms.Panel
    Friend WithEvents mmuControl As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mmuControlSolve As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mmuControlWrong As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mmuControlRight As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mmuControlLearned As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mmuSepControl2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mmuControlSolve2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mmuControlWrong2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mmuControlRight2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mmuControlLearned2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mmuSepControlAddQ As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mmuControlAddInfoQ1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mmuControlAddInfoQ2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mmuControlAddSentQ1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mmuControlAddSentQ2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mmuControlAudioQ1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mmuControlAudioQ2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mmuSepControlAddA As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mmuControlAddInfoA1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mmuControlAddInfoA2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mmuControlAddSentA1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mmuControlAddSentA2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mmuControlAudioA1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mmuControlAudioA2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mmuSepControlRecord As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mmuControlRecord As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mmuControlReplay As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mmuControlViewLeft As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mmuControlViewBoth As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mmuControlViewRight As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mmuSepControlView As System.Windows.Forms.ToolStripSeparator
    Public WithEvents cmdReplaySmall As System.Windows.Forms.Button
    Public WithEvents cmdAudioA2 As System.Windows.Forms.Button
    Public WithEvents cmdAudioA1 As System.Windows.Forms.Button
    Public WithEvents cmdRecordSmall As System.Windows.Forms.Button
    Public WithEvents cmdAudioQ1 As System.Windows.Forms.Button
    Public WithEvents cmdAudioQ2 As System.Windows.Forms.Button
End Class
