<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class uctFilter
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Public ToolTip1 As System.Windows.Forms.ToolTip
	Public WithEvents cmdCheat As System.Windows.Forms.Button
	Public WithEvents cmdFilterCount As System.Windows.Forms.Button
	Public WithEvents chkFilterCount As System.Windows.Forms.CheckBox
	Public WithEvents cmdSelNothing As System.Windows.Forms.Button
	Public WithEvents cmdSelAll As System.Windows.Forms.Button

	Public WithEvents cboLimitCrit As System.Windows.Forms.ComboBox
	Public WithEvents txtLimit As System.Windows.Forms.TextBox
	Public WithEvents lblLimitCapt2 As System.Windows.Forms.Label
    Public WithEvents lblLimitCapt As System.Windows.Forms.Label

    Public WithEvents lblSelCapt As System.Windows.Forms.Label
    Public WithEvents lblSelCapt2 As System.Windows.Forms.Label
    Public WithEvents lblSel As System.Windows.Forms.Label
    Public WithEvents pnlSel As System.Windows.Forms.Panel

    Public WithEvents vsbChapDir As System.Windows.Forms.VScrollBar
    Public WithEvents picChapDir As System.Windows.Forms.PictureBox
    Public WithEvents cboChapter_0 As System.Windows.Forms.ComboBox
    Public WithEvents cboChapter_1 As System.Windows.Forms.ComboBox
    Public WithEvents cboChapter_2 As System.Windows.Forms.ComboBox
    Public WithEvents pnlChapter As System.Windows.Forms.Panel
    Public WithEvents cmdReset As System.Windows.Forms.Button
    Public WithEvents txtValTo As System.Windows.Forms.TextBox
    Public WithEvents txtAgeTo As System.Windows.Forms.TextBox
    Public WithEvents txtAgeFrom As System.Windows.Forms.TextBox
    Public WithEvents txtValFrom As System.Windows.Forms.TextBox
    Public WithEvents lblValFrom As System.Windows.Forms.Label
    Public WithEvents lblAgeFrom As System.Windows.Forms.Label
    Public WithEvents lblValTo As System.Windows.Forms.Label
    Public WithEvents lblAgeTo As System.Windows.Forms.Label
    Public WithEvents lblVal As System.Windows.Forms.Label
    Public WithEvents lblAge As System.Windows.Forms.Label
    Public WithEvents pnlFurtherFilter1 As System.Windows.Forms.Panel
    Public WithEvents cboVal As System.Windows.Forms.ComboBox
    Public WithEvents cboAge As System.Windows.Forms.ComboBox
    Public WithEvents pnlFurtherFilter2 As System.Windows.Forms.Panel
    Public WithEvents pnlChapDir As System.Windows.Forms.Panel
    Public WithEvents cboBoole As System.Windows.Forms.ComboBox
    Public WithEvents cmdApply As System.Windows.Forms.Button
    Public WithEvents cmdChangeReset As System.Windows.Forms.Button
    Friend WithEvents cmdTutor As System.Windows.Forms.Button
    Friend WithEvents cmdChapDir As System.Windows.Forms.Button
    Friend WithEvents cmdCrit As System.Windows.Forms.Button
    Friend WithEvents dgvFilter As System.Windows.Forms.DataGridView
    Friend WithEvents pnlLimit As System.Windows.Forms.Panel
End Class
