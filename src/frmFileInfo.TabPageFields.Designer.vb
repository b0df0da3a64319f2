Partial Class frmFileInfo
	Inherits System.Windows.Forms.Form

    Public WithEvents tabInfo As System.Windows.Forms.TabControl
	Public WithEvents tpgLang As System.Windows.Forms.TabPage
	Public WithEvents tpgCat As System.Windows.Forms.TabPage
	Public WithEvents tpgMed As System.Windows.Forms.TabPage
	Public WithEvents tpgTrain As System.Windows.Forms.TabPage
	Public WithEvents tpgSort As System.Windows.Forms.TabPage
	Public WithEvents tpgInfo As System.Windows.Forms.TabPage
	Public WithEvents tpgStat As System.Windows.Forms.TabPage
	Friend WithEvents txtFolder As System.Windows.Forms.TextBox
	Friend WithEvents txtName As System.Windows.Forms.TextBox
	Friend WithEvents optLocationCommon As System.Windows.Forms.RadioButton
	Friend WithEvents optLocationPrivate As System.Windows.Forms.RadioButton
	Friend WithEvents chkForDemo As System.Windows.Forms.CheckBox
	Friend WithEvents lblFolder As System.Windows.Forms.Label
	Friend WithEvents lblName As System.Windows.Forms.Label
	Friend WithEvents rtfAbbrev As System.Windows.Forms.RichTextBox
End Class
