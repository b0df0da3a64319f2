Partial Class uctTraining
    Inherits System.Windows.Forms.UserControl

    Implements IMediaForm

    Public WithEvents cmdSolve As System.Windows.Forms.Button
    Public WithEvents cmdRecordLarge As System.Windows.Forms.Button
    Public WithEvents cmdRight2 As System.Windows.Forms.Button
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
    Public WithEvents picDrag As System.Windows.Forms.PictureBox
    Public WithEvents vsbTextMC As System.Windows.Forms.VScrollBar
    Public WithEvents picTextMC As System.Windows.Forms.PictureBox
    Public WithEvents picAvi As System.Windows.Forms.PictureBox
    Public WithEvents cmdExamEval As System.Windows.Forms.Button
    Public WithEvents lblLinInfoVert_5 As System.Windows.Forms.Label
    Public WithEvents lblLinInfoVert_4 As System.Windows.Forms.Label
    Public WithEvents lblLinInfoVert_3 As System.Windows.Forms.Label
    Public WithEvents lblLinInfoVert_2 As System.Windows.Forms.Label
    Public WithEvents lblLinInfoVert_1 As System.Windows.Forms.Label
    Public WithEvents lblLinInfoVert_0 As System.Windows.Forms.Label
    Public WithEvents lblLinInfoHor_5 As System.Windows.Forms.Label
    Public WithEvents lblLinInfoHor_4 As System.Windows.Forms.Label
    Public WithEvents lblLinInfoHor_3 As System.Windows.Forms.Label
    Public WithEvents lblLinInfoHor_2 As System.Windows.Forms.Label
    Public WithEvents lblLinInfoHor_1 As System.Windows.Forms.Label
    Public WithEvents lblLinInfoHor_0 As System.Windows.Forms.Label
    Public WithEvents lblInfoCapt_5 As System.Windows.Forms.Label
    Public WithEvents lblInfoCapt_4 As System.Windows.Forms.Label
    Public WithEvents lblInfoCapt_3 As System.Windows.Forms.Label
    Public WithEvents lblInfoCapt_2 As System.Windows.Forms.Label
    Public WithEvents lblInfoCapt_0 As System.Windows.Forms.Label
    Public WithEvents lblInfoCapt_1 As System.Windows.Forms.Label
    Public WithEvents lblInfo_5 As System.Windows.Forms.Label
    Public WithEvents lblInfo_0 As System.Windows.Forms.Label
    Public WithEvents lblInfo_4 As System.Windows.Forms.Label
    Public WithEvents lblInfo_2 As System.Windows.Forms.Label
    Public WithEvents lblInfo_1 As System.Windows.Forms.Label
    Public WithEvents lblInfo_3 As System.Windows.Forms.Label
    Public WithEvents pnlInfo As System.Windows.Forms.Panel
    Public WithEvents vsbTextAN As System.Windows.Forms.VScrollBar
    Public WithEvents vsbTextQU As System.Windows.Forms.VScrollBar
    Public WithEvents picTextQU As System.Windows.Forms.PictureBox
    Public WithEvents picSpecialChar As System.Windows.Forms.PictureBox
    Public WithEvents picTextAN As System.Windows.Forms.PictureBox
    Public WithEvents tmrExam As System.Windows.Forms.Timer
    Public WithEvents tmrSuper As System.Windows.Forms.Timer
    Public WithEvents lblAnswerLines As System.Windows.Forms.Label
    Public WithEvents picBitmap As System.Windows.Forms.PictureBox


End Class
