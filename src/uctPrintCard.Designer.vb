Partial Class uctPrintCard
    Inherits System.Windows.Forms.UserControl

    Public WithEvents cboFrontCont As System.Windows.Forms.ComboBox
    Public WithEvents lblOutSimple_0 As System.Windows.Forms.Label
    Public WithEvents lblFrontFormat As System.Windows.Forms.Label
    Public WithEvents lblFrontPage As System.Windows.Forms.Label
    Public WithEvents lblFrontCont As System.Windows.Forms.Label
    Public WithEvents lblFrontLine As System.Windows.Forms.Label
    Public WithEvents pnlFrontPage As System.Windows.Forms.Panel
    Public WithEvents tabPrintCard As System.Windows.Forms.TabControl
    Public WithEvents lblCalcPages As System.Windows.Forms.Label
    Public WithEvents tpgLayout As System.Windows.Forms.TabPage
    Public WithEvents tpgFont As System.Windows.Forms.TabPage
    Public WithEvents tpgContent As System.Windows.Forms.TabPage

    Friend WithEvents nudXDiv As System.Windows.Forms.NumericUpDown
    Friend WithEvents nudYDiv As System.Windows.Forms.NumericUpDown
    Public WithEvents lblXPercent As System.Windows.Forms.Label
    Friend WithEvents nudXBorder As System.Windows.Forms.NumericUpDown
    Friend WithEvents nudYBorder As System.Windows.Forms.NumericUpDown
    Public WithEvents lblYPercent As System.Windows.Forms.Label
    Friend WithEvents dudExpMin As System.Windows.Forms.DomainUpDown
    Friend WithEvents dudExpMax As System.Windows.Forms.DomainUpDown
End Class
