Partial Class frmAccount
    Inherits System.Windows.Forms.Form

    Public WithEvents lblTotalSize_0 As System.Windows.Forms.Label
    Public WithEvents lblFirstLoginCapt_0 As System.Windows.Forms.Label
    Public WithEvents cmdExport As System.Windows.Forms.Button
    Public WithEvents cmdImport As System.Windows.Forms.Button
    Public WithEvents chkOverwrite As System.Windows.Forms.CheckBox
    Public WithEvents cmdOK As System.Windows.Forms.Button
    Public WithEvents lblStatus As System.Windows.Forms.Label
    Public WithEvents lblName_1 As System.Windows.Forms.Label
    Public WithEvents lblName_0 As System.Windows.Forms.Label
    Public WithEvents lblAccount_1 As System.Windows.Forms.Label
    Public WithEvents lblAccount_0 As System.Windows.Forms.Label
End Class
