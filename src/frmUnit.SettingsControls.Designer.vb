Partial Class frmUnit
    Inherits System.Windows.Forms.Form

#Region "Vom Windows Form-Designer generiert"

  Public WithEvents lblTimePartExam As System.Windows.Forms.Label
  Public WithEvents lblTimeAllExam As System.Windows.Forms.Label
  Public WithEvents lblTimeVocExam As System.Windows.Forms.Label
  Public WithEvents lblTimeSentExam As System.Windows.Forms.Label
  Public WithEvents pnlTimeExam As System.Windows.Forms.Panel
  Public WithEvents chkGapMisGenUse As System.Windows.Forms.CheckBox
  Public WithEvents hsbGapPerc_0 As System.Windows.Forms.HScrollBar
  Public WithEvents hsbGapPerc_1 As System.Windows.Forms.HScrollBar
  Public WithEvents hsbGapPerc_2 As System.Windows.Forms.HScrollBar
  Public WithEvents chkGapFixAltNumUse As System.Windows.Forms.CheckBox
  Public WithEvents txtGapFixAltNum As System.Windows.Forms.TextBox
  Public WithEvents chkGapAddWrongUse As System.Windows.Forms.CheckBox
  Public WithEvents txtGapAddWrong As System.Windows.Forms.TextBox
  Public WithEvents chkGapMisGenIfNec As System.Windows.Forms.CheckBox
  Public WithEvents lblGapPerc_2 As System.Windows.Forms.Label
  Public WithEvents lblGapPerc_1 As System.Windows.Forms.Label
  Public WithEvents lblGapPerc_0 As System.Windows.Forms.Label
  Public WithEvents lblGapPercCapt_2 As System.Windows.Forms.Label
  Public WithEvents lblGapPercCapt_1 As System.Windows.Forms.Label
  Public WithEvents lblGapPercCapt_0 As System.Windows.Forms.Label
  Public WithEvents lblGapSettings As System.Windows.Forms.Label
  Public WithEvents lblFillInWrong As System.Windows.Forms.Label
  Public WithEvents pnlWritten As System.Windows.Forms.Panel
  Public WithEvents txtConWrongL As System.Windows.Forms.TextBox
  Public WithEvents txtConWrongR As System.Windows.Forms.TextBox
  Public WithEvents chkConOnlyOne As System.Windows.Forms.CheckBox
  Public WithEvents lblConPairs As System.Windows.Forms.Label
  Public WithEvents lblConnectSettings As System.Windows.Forms.Label
  Public WithEvents lblConWrongSlash As System.Windows.Forms.Label
  Public WithEvents lblConWrong As System.Windows.Forms.Label
  Public WithEvents pnlConnect As System.Windows.Forms.Panel
  Public WithEvents lblViewSettings As System.Windows.Forms.Label
  Public WithEvents lblViewPairs As System.Windows.Forms.Label
  Public WithEvents pnlView As System.Windows.Forms.Panel
  Public WithEvents txtMCnAlt As System.Windows.Forms.TextBox
  Public WithEvents lblMChoiceSettings As System.Windows.Forms.Label
  Public WithEvents lblMChoiceNAlt As System.Windows.Forms.Label
  Public WithEvents lblAltWrong As System.Windows.Forms.Label
  Public WithEvents pnlMChoice As System.Windows.Forms.Panel
  Public WithEvents lstCatMatch As System.Windows.Forms.CheckedListBox
  Public WithEvents chkAltWrong As System.Windows.Forms.CheckBox
  Public WithEvents optAltOtherEntries As System.Windows.Forms.RadioButton
  Public WithEvents optAltMisGen As System.Windows.Forms.RadioButton
  Public WithEvents lblCatMatch As System.Windows.Forms.Label
  Public WithEvents pnlWrong As System.Windows.Forms.Panel
  Public WithEvents txtSuperTime4 As System.Windows.Forms.TextBox
  Public WithEvents txtSuperTime3 As System.Windows.Forms.TextBox
  Public WithEvents txtSuperTime0 As System.Windows.Forms.TextBox
  Public WithEvents txtSuperTime1 As System.Windows.Forms.TextBox
  Public WithEvents txtSuperTime2 As System.Windows.Forms.TextBox
  Public WithEvents chkSuperKeepQu As System.Windows.Forms.CheckBox
  Public WithEvents lblSuperTimeCapt_4 As System.Windows.Forms.Label
  Public WithEvents lblSuperTimeUnit_4 As System.Windows.Forms.Label
  Public WithEvents lblSuperTimeUnit_3 As System.Windows.Forms.Label
  Public WithEvents lblSuperTimeCapt_3 As System.Windows.Forms.Label
  Public WithEvents lblSuperSettings As System.Windows.Forms.Label
  Public WithEvents lblSuperTimeCapt_0 As System.Windows.Forms.Label
  Public WithEvents lblSuperTimeCapt_1 As System.Windows.Forms.Label
  Public WithEvents lblSuperTimeCapt_2 As System.Windows.Forms.Label
  Public WithEvents lblSuperTimeUnit_0 As System.Windows.Forms.Label
  Public WithEvents lblSuperTimeUnit_1 As System.Windows.Forms.Label
  Public WithEvents lblSuperTimeUnit_2 As System.Windows.Forms.Label
  Public WithEvents pnlSuper As System.Windows.Forms.Panel
  Public WithEvents tabUnit As System.Windows.Forms.TabControl
  Public WithEvents tpgContent As System.Windows.Forms.TabPage
  Public WithEvents tpgView As System.Windows.Forms.TabPage
  Public WithEvents tpgSys As System.Windows.Forms.TabPage
  Public WithEvents tpgLimit As System.Windows.Forms.TabPage
  Public WithEvents tpgSettings As System.Windows.Forms.TabPage
  Friend WithEvents nudConPairs As System.Windows.Forms.NumericUpDown
  Friend WithEvents nudViewPairs As System.Windows.Forms.NumericUpDown

#End Region

End Class
