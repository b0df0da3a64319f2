Partial Class frmMedia
    Inherits System.Windows.Forms.Form
    Public WithEvents optRefAud As System.Windows.Forms.RadioButton
    Public WithEvents lblNewSourceAud As System.Windows.Forms.Label
    Public WithEvents pnlOptAud As System.Windows.Forms.Panel
    Public WithEvents picDisplay As System.Windows.Forms.PictureBox
    Public WithEvents pnlPic As System.Windows.Forms.Panel
    Public WithEvents picVideo As System.Windows.Forms.PictureBox
    Public WithEvents lblColor As System.Windows.Forms.Label
    Public WithEvents lblFont As System.Windows.Forms.Label
    Public WithEvents lblStyle As System.Windows.Forms.Label
    Public WithEvents lblColorCapt As System.Windows.Forms.Label
    Public WithEvents lblSize As System.Windows.Forms.Label
    Public WithEvents lblAlign As System.Windows.Forms.Label
    Public WithEvents cboFont As System.Windows.Forms.ComboBox
    Public WithEvents txtSize As System.Windows.Forms.TextBox
    Public WithEvents cboStyle As System.Windows.Forms.ComboBox
    Public WithEvents cmdBullet As System.Windows.Forms.Button
    Public WithEvents cmdAlignLeft As System.Windows.Forms.Button
    Public WithEvents cmdAlignCenter As System.Windows.Forms.Button
    Public WithEvents cmdAlignRight As System.Windows.Forms.Button
    Public WithEvents cmdBold As System.Windows.Forms.Button
    Public WithEvents cmdItalic As System.Windows.Forms.Button
    Public WithEvents cmdUnderline As System.Windows.Forms.Button
    Public WithEvents cmdStrikethru As System.Windows.Forms.Button
    Public WithEvents picPhonEx As System.Windows.Forms.PictureBox
    Public WithEvents tabMedia As System.Windows.Forms.TabControl
    Public WithEvents cmdOK As System.Windows.Forms.Button
    Public WithEvents cmdRestorePic As System.Windows.Forms.Button
    Public WithEvents cboPattern As System.Windows.Forms.ComboBox
    Public WithEvents tpgMedia_0 As System.Windows.Forms.TabPage
    Public WithEvents tpgMedia_1 As System.Windows.Forms.TabPage
    Public WithEvents tpgMedia_2 As System.Windows.Forms.TabPage
    Public WithEvents tpgMedia_3 As System.Windows.Forms.TabPage
    Public WithEvents tpgMedia_4 As System.Windows.Forms.TabPage
    Friend WithEvents rtfInput As System.Windows.Forms.RichTextBox
End Class
