Partial Class uctFilter
    Inherits System.Windows.Forms.UserControl

    Public WithEvents cmdRangeRefresh As System.Windows.Forms.Button
    Public WithEvents cmdResetFilter As System.Windows.Forms.Button
    Public WithEvents cmdChangeApply As System.Windows.Forms.Button
    Public WithEvents cmdChangeDelete As System.Windows.Forms.Button
    Public WithEvents cmdChangeDouble As System.Windows.Forms.Button
    Public WithEvents lblAction As System.Windows.Forms.Label
    Public WithEvents pnlChange As System.Windows.Forms.Panel
    Public WithEvents lblBoole As System.Windows.Forms.Label
    Public WithEvents lblFilterHelp As System.Windows.Forms.Label
    Public WithEvents pnlCrit As System.Windows.Forms.Panel
End Class
