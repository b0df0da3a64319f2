Partial Class frmFileInfo
    Inherits System.Windows.Forms.Form
#Region "Vom Windows Form-Designer generierter Code"

    Public WithEvents cmdCancel As System.Windows.Forms.Button
	Public WithEvents cmdOK As System.Windows.Forms.Button
	Friend WithEvents tpgAuto As System.Windows.Forms.TabPage
    Friend WithEvents lblAutoRigAndPuz As System.Windows.Forms.Label
    Friend WithEvents lblAutoAudAndPhoDelStyles As System.Windows.Forms.Label
    Friend WithEvents lblAutoAudAndPhoDelBracks As System.Windows.Forms.Label
    Friend WithEvents lblAutoAudAndPhoDelSuffix As System.Windows.Forms.Label
    Friend WithEvents lblAutoAudAndPhoDelPrefix As System.Windows.Forms.Label
    Friend WithEvents lblAutoRigAndPuzDelStyles As System.Windows.Forms.Label
    Friend WithEvents lblAutoRigAndPuzDelBracks As System.Windows.Forms.Label
    Friend WithEvents lblAutoRigAndPuzDelSuffix As System.Windows.Forms.Label
    Friend WithEvents lblAutoRigAndPuzDelPrefix As System.Windows.Forms.Label
    Friend WithEvents lblAutoAudAndPho As System.Windows.Forms.Label
    Friend WithEvents txtAutoRigAndPuzDelBracks_1 As System.Windows.Forms.TextBox
    Friend WithEvents chkAutoRigAndPuzDelBracksWrd_1 As System.Windows.Forms.CheckBox
    Friend WithEvents txtAutoRigAndPuzDelSuffix_1 As System.Windows.Forms.TextBox
    Friend WithEvents chkAutoRigAndPuzDelSuffixWrd_1 As System.Windows.Forms.CheckBox
    Friend WithEvents txtAutoRigAndPuzDelPrefix_1 As System.Windows.Forms.TextBox
    Friend WithEvents chkAutoRigAndPuzDelPrefixWrd_1 As System.Windows.Forms.CheckBox
    Friend WithEvents lblAutoAudAndPhoLang2 As System.Windows.Forms.Label
Friend WithEvents lblAutoAudAndPhoLang1 As System.Windows.Forms.Label
    Friend WithEvents lblAutoRigAndPuzLang2 As System.Windows.Forms.Label
    Friend WithEvents lblAutoRigAndPuzLang1 As System.Windows.Forms.Label
Friend WithEvents lblAuto As System.Windows.Forms.Label
    Friend WithEvents chkAutoAudAndPhoDelBracksWrd_1 As System.Windows.Forms.CheckBox
    Friend WithEvents txtAutoAudAndPhoDelSuffix_1 As System.Windows.Forms.TextBox
    Friend WithEvents chkAutoAudAndPhoDelSuffixWrd_1 As System.Windows.Forms.CheckBox
    Friend WithEvents txtAutoAudAndPhoDelPrefix_1 As System.Windows.Forms.TextBox
    Friend WithEvents chkAutoAudAndPhoDelPrefixWrd_1 As System.Windows.Forms.CheckBox
	Friend WithEvents txtAutoRigAndPuzDelStyles_2 As System.Windows.Forms.TextBox
    Friend WithEvents chkAutoRigAndPuzDelStylesWrd_2 As System.Windows.Forms.CheckBox
    Friend WithEvents txtAutoRigAndPuzDelBracks_2 As System.Windows.Forms.TextBox
    Friend WithEvents chkAutoRigAndPuzDelBracksWrd_2 As System.Windows.Forms.CheckBox
	Friend WithEvents txtAutoRigAndPuzDelSuffix_2 As System.Windows.Forms.TextBox
    Friend WithEvents chkAutoRigAndPuzDelSuffixWrd_2 As System.Windows.Forms.CheckBox
	Friend WithEvents txtAutoRigAndPuzDelPrefix_2 As System.Windows.Forms.TextBox
    Friend WithEvents chkAutoRigAndPuzDelPrefixWrd_2 As System.Windows.Forms.CheckBox
	Friend WithEvents txtAutoRigAndPuzDelStyles_1 As System.Windows.Forms.TextBox
    Friend WithEvents chkAutoRigAndPuzDelStylesWrd_1 As System.Windows.Forms.CheckBox
	Friend WithEvents txtAutoAudAndPhoDelStyles_2 As System.Windows.Forms.TextBox
    Friend WithEvents chkAutoAudAndPhoDelStylesWrd_2 As System.Windows.Forms.CheckBox
	Friend WithEvents txtAutoAudAndPhoDelBracks_2 As System.Windows.Forms.TextBox
    Friend WithEvents chkAutoAudAndPhoDelBracksWrd_2 As System.Windows.Forms.CheckBox
	Friend WithEvents txtAutoAudAndPhoDelSuffix_2 As System.Windows.Forms.TextBox
    Friend WithEvents chkAutoAudAndPhoDelSuffixWrd_2 As System.Windows.Forms.CheckBox
	Friend WithEvents txtAutoAudAndPhoDelPrefix_2 As System.Windows.Forms.TextBox
    Friend WithEvents chkAutoAudAndPhoDelPrefixWrd_2 As System.Windows.Forms.CheckBox
	Friend WithEvents txtAutoAudAndPhoDelStyles_1 As System.Windows.Forms.TextBox
    Friend WithEvents chkAutoAudAndPhoDelStylesWrd_1 As System.Windows.Forms.CheckBox
	Friend WithEvents txtAutoAudAndPhoDelBracks_1 As System.Windows.Forms.TextBox
	Public WithEvents cboChapter_3 As System.Windows.Forms.ComboBox
	Friend WithEvents lstMediaSource_1 As System.Windows.Forms.ListBox
	Public WithEvents lblMediaSourceLang_1 As System.Windows.Forms.Label
#End Region
End Class
