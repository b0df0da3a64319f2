Partial Class frmOptions
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    Public WithEvents chkHighlight As System.Windows.Forms.CheckBox
    Public WithEvents cmdOK As System.Windows.Forms.Button
    Public WithEvents cmdPrefs As System.Windows.Forms.Button
    Public WithEvents cmdCancel As System.Windows.Forms.Button
    Public WithEvents lblPosControl As System.Windows.Forms.Label
    Public WithEvents lblPosMC As System.Windows.Forms.Label
    Public WithEvents lblPosQ As System.Windows.Forms.Label
    Public WithEvents lblPosRTF As System.Windows.Forms.Label
    Public WithEvents lblMCSize As System.Windows.Forms.Label
    Public WithEvents lblPos As System.Windows.Forms.Label
    Public WithEvents lblStyle As System.Windows.Forms.Label
    Public WithEvents lblElement As System.Windows.Forms.Label
    Public WithEvents lblLayout As System.Windows.Forms.Label
    Public WithEvents Label1 As System.Windows.Forms.Label
    Public WithEvents lblColQA As System.Windows.Forms.Label
    Public WithEvents lblCol As System.Windows.Forms.Label
    Public WithEvents lblColRTF As System.Windows.Forms.Label
    Public WithEvents lblColMC As System.Windows.Forms.Label
    Public WithEvents lblColBox As System.Windows.Forms.Label
    Public WithEvents lblColStat As System.Windows.Forms.Label
    Public WithEvents lblColChangeInfo As System.Windows.Forms.Label
    Public WithEvents lblMCLayout As System.Windows.Forms.Label
    Public WithEvents lblLayoutTypes As System.Windows.Forms.Label
    Public WithEvents chkShowBox As System.Windows.Forms.CheckBox
    Public WithEvents cboPosControl As System.Windows.Forms.ComboBox
    Public WithEvents cboPosMC As System.Windows.Forms.ComboBox
    Public WithEvents cboPosQA As System.Windows.Forms.ComboBox
    Public WithEvents cboPosRTF As System.Windows.Forms.ComboBox
    Public WithEvents txtMCSizeH As System.Windows.Forms.TextBox
    Public WithEvents txtMCSizeV As System.Windows.Forms.TextBox
    Public WithEvents cboStyleQA As System.Windows.Forms.ComboBox
    Public WithEvents cboStyleRTF As System.Windows.Forms.ComboBox
    Public WithEvents cboStyleMC As System.Windows.Forms.ComboBox
    Public WithEvents cboStyleBox As System.Windows.Forms.ComboBox
    Public WithEvents cboStyleStat As System.Windows.Forms.ComboBox
    Public WithEvents cboPosBox As System.Windows.Forms.ComboBox
    Public WithEvents chkShowStat As System.Windows.Forms.CheckBox
    Public WithEvents cboPosStat As System.Windows.Forms.ComboBox
    Public WithEvents chkPosQADict As System.Windows.Forms.CheckBox
    Public WithEvents cboMCLayout As System.Windows.Forms.ComboBox
    Public WithEvents lblAlignA As System.Windows.Forms.Label
    Public WithEvents lblAlignQ As System.Windows.Forms.Label
    Public WithEvents lblExpMaxCon As System.Windows.Forms.Label
    Public WithEvents lblSlowScroll As System.Windows.Forms.Label
    Public WithEvents lblExpMin As System.Windows.Forms.Label
    Public WithEvents lblAnimation As System.Windows.Forms.Label
    Public WithEvents lblScreenAlign As System.Windows.Forms.Label
    Public WithEvents lblBox As System.Windows.Forms.Label
    Public WithEvents lblMisc As System.Windows.Forms.Label
    Public WithEvents lblViewCon As System.Windows.Forms.Label
    Public WithEvents lblDispSent As System.Windows.Forms.Label
    Public WithEvents lblDispInfo As System.Windows.Forms.Label
    Public WithEvents lblExpMaxAbf As System.Windows.Forms.Label
    Public WithEvents lblViewAbf As System.Windows.Forms.Label
    Public WithEvents lblTrainTypes As System.Windows.Forms.Label
    Public WithEvents lblDeskSizeAbf As System.Windows.Forms.Label
    Public WithEvents lblDeskSize As System.Windows.Forms.Label
    Public WithEvents lblDeskSizeCon As System.Windows.Forms.Label
    Public WithEvents lblDeskSizePxCon As System.Windows.Forms.Label
    Public WithEvents lblDeskSizePxAbf As System.Windows.Forms.Label
    Public WithEvents lblEqualizeScale As System.Windows.Forms.Label
    Public WithEvents cboAlignAAbf As System.Windows.Forms.ComboBox
    Public WithEvents cboAlignQAbf As System.Windows.Forms.ComboBox
    Public WithEvents cboAlignACon As System.Windows.Forms.ComboBox
    Public WithEvents cboAlignQCon As System.Windows.Forms.ComboBox
    Public WithEvents chkBoxShowNums As System.Windows.Forms.CheckBox
    Public WithEvents txtSlowScrollTime As System.Windows.Forms.TextBox
    Public WithEvents chkSlowScrollUse As System.Windows.Forms.CheckBox
    Public WithEvents txtExpMinCon As System.Windows.Forms.TextBox
    Public WithEvents txtExpMaxCon As System.Windows.Forms.TextBox
    Public WithEvents chkShowChapter As System.Windows.Forms.CheckBox
    Public WithEvents chkBoxAnim As System.Windows.Forms.CheckBox
    Public WithEvents txtBoxAnimLen As System.Windows.Forms.TextBox
    Public WithEvents chkAlignSent As System.Windows.Forms.CheckBox
    Public WithEvents cboDispSentCon As System.Windows.Forms.ComboBox
    Public WithEvents cboDispInfoCon As System.Windows.Forms.ComboBox
    Public WithEvents cboDispSentAbf As System.Windows.Forms.ComboBox
    Public WithEvents cboDispInfoAbf As System.Windows.Forms.ComboBox
    Public WithEvents txtExpMaxAbf As System.Windows.Forms.TextBox
    Public WithEvents txtExpMinAbf As System.Windows.Forms.TextBox
    Public WithEvents txtDeskSizeXAbf As System.Windows.Forms.TextBox
    Public WithEvents txtDeskSizeYAbf As System.Windows.Forms.TextBox
    Public WithEvents txtDeskSizeYCon As System.Windows.Forms.TextBox
    Public WithEvents txtDeskSizeXCon As System.Windows.Forms.TextBox
    Public WithEvents chkInfoSymbols As System.Windows.Forms.CheckBox
    Public WithEvents cboEqualizeScale As System.Windows.Forms.ComboBox
End Class
