Partial Class uctTraining
    Inherits System.Windows.Forms.UserControl

    Public WithEvents vsbTextTR As System.Windows.Forms.VScrollBar
    Public WithEvents picTextTR As System.Windows.Forms.PictureBox
    Public WithEvents picHAPIGiven As System.Windows.Forms.PictureBox
    Public WithEvents cmdRecordSmall As System.Windows.Forms.Button
    Public WithEvents cmdAudioQ1 As System.Windows.Forms.Button
    Public WithEvents cmdAudioQ2 As System.Windows.Forms.Button
    Public WithEvents cmdReplaySmall As System.Windows.Forms.Button
    Public WithEvents cmdAudioA2 As System.Windows.Forms.Button
    Public WithEvents cmdAudioA1 As System.Windows.Forms.Button
End Class
