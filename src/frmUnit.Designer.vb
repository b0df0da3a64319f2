Partial Class frmUnit
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Public WithEvents cmdSaveToVoc As System.Windows.Forms.Button
    Public WithEvents cmdPrefs As System.Windows.Forms.Button
    Public WithEvents cmdCheat As System.Windows.Forms.Button
    Public WithEvents lblDirecBlock_0 As System.Windows.Forms.Label
    Public WithEvents lblDirecBlock_1 As System.Windows.Forms.Label
    Public WithEvents pnlDirec As System.Windows.Forms.Panel
    Public WithEvents chkHAPIUse As System.Windows.Forms.CheckBox
    Public WithEvents pnlCont As System.Windows.Forms.Panel
    Public WithEvents lblLearnModeCapt As System.Windows.Forms.Label
    Public WithEvents pnlLearnMode As System.Windows.Forms.Panel
    Public WithEvents lblNoOptions As System.Windows.Forms.Label
    Public WithEvents chkShowOtherBlock_0 As System.Windows.Forms.CheckBox
    Public WithEvents chkShowForms_0 As System.Windows.Forms.CheckBox
    Public WithEvents chkAskSeply_0 As System.Windows.Forms.CheckBox
    Public WithEvents chkShowRest_0 As System.Windows.Forms.CheckBox
    Public WithEvents chkLimitUse_0 As System.Windows.Forms.CheckBox
    Public WithEvents txtLimitWrd As System.Windows.Forms.TextBox
    Public WithEvents chkLimitFirst_0 As System.Windows.Forms.CheckBox
    Public WithEvents chkShowOtherBlockF_0 As System.Windows.Forms.CheckBox
    Public WithEvents lblDispSent As System.Windows.Forms.Label
    Public WithEvents lblShowAdd_0 As System.Windows.Forms.Label
    Public WithEvents lblAsk_0 As System.Windows.Forms.Label
    Public WithEvents pnlShowAddWrd As System.Windows.Forms.Panel
    Public WithEvents chkShowOtherBlock_1 As System.Windows.Forms.CheckBox
    Public WithEvents chkShowOtherBlockF_1 As System.Windows.Forms.CheckBox
    Public WithEvents chkAskSeply_1 As System.Windows.Forms.CheckBox
    Public WithEvents chkShowRest_1 As System.Windows.Forms.CheckBox
    Public WithEvents chkLimitUse_1 As System.Windows.Forms.CheckBox
    Public WithEvents txtLimitPhr As System.Windows.Forms.TextBox
    Public WithEvents chkLimitFirst_1 As System.Windows.Forms.CheckBox
    Public WithEvents chkShowForms_1 As System.Windows.Forms.CheckBox
    Public WithEvents lblShowAdd_1 As System.Windows.Forms.Label
    Public WithEvents lblAsk_1 As System.Windows.Forms.Label
    Public WithEvents pnlShowAddPhr As System.Windows.Forms.Panel
    Public WithEvents lblMod_1 As System.Windows.Forms.Label
    Public WithEvents lblMod_0 As System.Windows.Forms.Label
    Public WithEvents picBox As System.Windows.Forms.PictureBox
    Public WithEvents cboLearnSys As System.Windows.Forms.ComboBox
    Public WithEvents lblLearn As System.Windows.Forms.Label
    Public WithEvents txtTimeSentLearn As System.Windows.Forms.TextBox
    Public WithEvents txtTimeVocLearn As System.Windows.Forms.TextBox
    Public WithEvents chkTimeUseLearn As System.Windows.Forms.CheckBox
    Public WithEvents txtTimeAllLearn As System.Windows.Forms.TextBox
    Public WithEvents optTimeAllUseLearn As System.Windows.Forms.RadioButton
    Public WithEvents optTimePartUseLearn As System.Windows.Forms.RadioButton
    Public WithEvents lblTimeSentLearn As System.Windows.Forms.Label
    Public WithEvents lblTimeVocLearn As System.Windows.Forms.Label
    Public WithEvents lblTimeAllLearn As System.Windows.Forms.Label
    Public WithEvents lblTimePartLearn As System.Windows.Forms.Label
    Public WithEvents pnlTimeLearn As System.Windows.Forms.Panel
    Public WithEvents optTimePartUseExam As System.Windows.Forms.RadioButton
    Public WithEvents optTimeAllUseExam As System.Windows.Forms.RadioButton
    Public WithEvents txtTimeAllExam As System.Windows.Forms.TextBox
    Public WithEvents chkTimeUseExam As System.Windows.Forms.CheckBox
    Public WithEvents txtTimeVocExam As System.Windows.Forms.TextBox
    Public WithEvents txtTimeSentExam As System.Windows.Forms.TextBox
End Class
