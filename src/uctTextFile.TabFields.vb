' Holds the control's labels, tab control and two tab pages as public WithEvents fields, so
' methods can handle their events through Handles clauses.
Partial Class uctTextFile
    Inherits System.Windows.Forms.UserControl

    Public WithEvents lblNumCapt As System.Windows.Forms.Label
    Public WithEvents tabText As System.Windows.Forms.TabControl
    Public WithEvents lblLoadHead As System.Windows.Forms.Label
    Public WithEvents lblSaveHead As System.Windows.Forms.Label
    Public WithEvents tpgCont As System.Windows.Forms.TabPage
    Public WithEvents tpgSettings As System.Windows.Forms.TabPage

End Class
