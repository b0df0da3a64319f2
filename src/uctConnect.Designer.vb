Option Strict Off
Option Explicit On

Partial Class uctConnect
    Inherits System.Windows.Forms.UserControl
#Region "Windows Form Designer generated code "
    Public WithEvents lblInfo_0 As System.Windows.Forms.Label
    Public WithEvents lblInfo_5 As System.Windows.Forms.Label
	Public WithEvents pnlInfo As System.Windows.Forms.Panel
	Public WithEvents cmdViewBoth As System.Windows.Forms.Button
	Public WithEvents cmdViewRight As System.Windows.Forms.Button
	Public WithEvents cmdViewLeft As System.Windows.Forms.Button
	Public WithEvents cmdReplayLarge As System.Windows.Forms.Button
	Public WithEvents cmdSolve2 As System.Windows.Forms.Button
	Public WithEvents cmdSolve As System.Windows.Forms.Button
	Public WithEvents cmdRecordLarge As System.Windows.Forms.Button
	Public WithEvents cmdRight2 As System.Windows.Forms.Button
	Public WithEvents cmdHint As System.Windows.Forms.Button
	Public WithEvents cmdRight As System.Windows.Forms.Button
	Public WithEvents cmdWrong As System.Windows.Forms.Button
	Public WithEvents cmdWrong2 As System.Windows.Forms.Button
	Public WithEvents cmdAddSentA2 As System.Windows.Forms.Button
	Public WithEvents cmdAddSentA1 As System.Windows.Forms.Button
	Public WithEvents cmdAddInfoA2 As System.Windows.Forms.Button
	Public WithEvents cmdAddInfoA1 As System.Windows.Forms.Button
	Public WithEvents cmdLearned As System.Windows.Forms.Button
	Public WithEvents cmdLearned2 As System.Windows.Forms.Button
	Public WithEvents cmdAddSentQ1 As System.Windows.Forms.Button
	Public WithEvents cmdAddSentQ2 As System.Windows.Forms.Button
	Public WithEvents cmdAddInfoQ1 As System.Windows.Forms.Button
	Public WithEvents cmdAddInfoQ2 As System.Windows.Forms.Button
	Public WithEvents pnlControls As System.Windows.Forms.Panel
	Public WithEvents vsbText_1 As System.Windows.Forms.VScrollBar
	Public WithEvents picBox As System.Windows.Forms.PictureBox
    Public WithEvents tmrExam As System.Windows.Forms.Timer
    Public WithEvents tmrMedia As System.Windows.Forms.Timer
    Public WithEvents picAvi As System.Windows.Forms.PictureBox
    Public WithEvents picText_1 As System.Windows.Forms.PictureBox
	Public WithEvents picConnect As System.Windows.Forms.PictureBox
	Public WithEvents picBitmap As System.Windows.Forms.PictureBox
    Public WithEvents lblKeyCode_1 As System.Windows.Forms.Label
	Friend WithEvents mnsMain As System.Windows.Forms.MenuStrip
	Friend WithEvents mmuUnit As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents mmuSettings As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents mmuCancel As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents mmuOptions As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents rtfDisplay As System.Windows.Forms.RichTextBox
#End Region 
End Class
