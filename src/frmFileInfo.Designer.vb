Partial Class frmFileInfo
    Inherits System.Windows.Forms.Form

    'The form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Public WithEvents lblLang As System.Windows.Forms.Label
    Public WithEvents lblSpecialChar As System.Windows.Forms.Label
    Public WithEvents lblDefStyWrd As System.Windows.Forms.Label
    Public WithEvents lblMainCharSet As System.Windows.Forms.Label
    Public WithEvents lblHAPILang As System.Windows.Forms.Label
    Public WithEvents lblMainCS As System.Windows.Forms.Label
    Public WithEvents lblAlignMirror As System.Windows.Forms.Label
    Public WithEvents lblIMESupport As System.Windows.Forms.Label
    Public WithEvents txtSpecialChar_1 As System.Windows.Forms.TextBox
    Public WithEvents txtSpecialChar_2 As System.Windows.Forms.TextBox
    Public WithEvents cboDefStyWrd_1 As System.Windows.Forms.ComboBox
    Public WithEvents cboDefStyWrd_2 As System.Windows.Forms.ComboBox
    Public WithEvents cboMainCS_1 As System.Windows.Forms.ComboBox
    Public WithEvents cboMainCS_2 As System.Windows.Forms.ComboBox
    Public WithEvents cboHAPILang_2 As System.Windows.Forms.ComboBox
    Public WithEvents cboHAPILang_1 As System.Windows.Forms.ComboBox
    Public WithEvents cboMainCS_0 As System.Windows.Forms.ComboBox
    Public WithEvents cmdIndexCreate As System.Windows.Forms.Button
    Public WithEvents lblIndexStatus As System.Windows.Forms.Label
    Public WithEvents lblIndexTitle As System.Windows.Forms.Label
    Public WithEvents pnlIndex As System.Windows.Forms.Panel
    Public WithEvents cboAlignMirror_2 As System.Windows.Forms.ComboBox
    Public WithEvents cboAlignMirror_1 As System.Windows.Forms.ComboBox
    Public WithEvents cboIMESupport_2 As System.Windows.Forms.ComboBox
    Public WithEvents cboIMESupport_1 As System.Windows.Forms.ComboBox
    Public WithEvents cboStyFile As System.Windows.Forms.ComboBox
    Public WithEvents lblStyInfo As System.Windows.Forms.Label
    Public WithEvents pnlSty As System.Windows.Forms.Panel
    Public WithEvents lblTipp As System.Windows.Forms.Label
    Public WithEvents lblCatCreate As System.Windows.Forms.Label
    Public WithEvents lblCatInfo As System.Windows.Forms.Label
    Public WithEvents lblCreateCatInfo As System.Windows.Forms.Label
    Public WithEvents lblWarning As System.Windows.Forms.Label
    Public WithEvents chkCategory_0 As System.Windows.Forms.CheckBox
    Public WithEvents chkCategory_2 As System.Windows.Forms.CheckBox
    Public WithEvents chkCategory_3 As System.Windows.Forms.CheckBox
    Public WithEvents chkCategory_5 As System.Windows.Forms.CheckBox
    Public WithEvents chkCategory_6 As System.Windows.Forms.CheckBox
    Public WithEvents chkCategory_4 As System.Windows.Forms.CheckBox
    Public WithEvents chkCategory_1 As System.Windows.Forms.CheckBox
    Public WithEvents lblPathCapt As System.Windows.Forms.Label
    Public WithEvents lblMediaSourceInfo As System.Windows.Forms.Label
    Public WithEvents lblStandardFolderCapt As System.Windows.Forms.Label
    Public WithEvents lblInfoMedPath As System.Windows.Forms.Label
    Public WithEvents txtPath As System.Windows.Forms.TextBox
    Public WithEvents lblPhrCont1 As System.Windows.Forms.Label
    Public WithEvents lblPhrCont0 As System.Windows.Forms.Label
    Public WithEvents lblWrdCont1 As System.Windows.Forms.Label
    Public WithEvents lblWrdCont0 As System.Windows.Forms.Label
    Public WithEvents lblTrainCont As System.Windows.Forms.Label
    Public WithEvents lblTrainType As System.Windows.Forms.Label
    Public WithEvents lblWrdDictCont0 As System.Windows.Forms.Label
    Public WithEvents lblWrdDictCont1 As System.Windows.Forms.Label
    Public WithEvents lblPhrDictCont0 As System.Windows.Forms.Label
    Public WithEvents lblPhrDictCont1 As System.Windows.Forms.Label
    Public WithEvents cmdStopSuggestion As System.Windows.Forms.Button
    Public WithEvents cboTrainCont_0 As System.Windows.Forms.ComboBox
    Public WithEvents pnlTrainCont As System.Windows.Forms.Panel
    Public WithEvents picStatus As System.Windows.Forms.PictureBox
    Public WithEvents cmdSuggestion As System.Windows.Forms.Button
    Public WithEvents lstTrainType As System.Windows.Forms.CheckedListBox
    Public WithEvents lblSetSortCapt As System.Windows.Forms.Label
    Public WithEvents lblSortCapt As System.Windows.Forms.Label
    Public WithEvents lblSetSortTutCapt As System.Windows.Forms.Label
    Public WithEvents lblChapterCapt As System.Windows.Forms.Label
    Public WithEvents lblSetSortTut As System.Windows.Forms.Label
    Public WithEvents lblSetSort As System.Windows.Forms.Label
    Public WithEvents lblFilterSort As System.Windows.Forms.Label
    Public WithEvents cboChapter_0 As System.Windows.Forms.ComboBox
    Public WithEvents cmdSortTut As System.Windows.Forms.Button
    Public WithEvents cmdSort As System.Windows.Forms.Button
    Public WithEvents cboChapter_1 As System.Windows.Forms.ComboBox
    Public WithEvents cboChapter_2 As System.Windows.Forms.ComboBox
    Public WithEvents cboFilterSort As System.Windows.Forms.ComboBox
    Public WithEvents lblDateTime As System.Windows.Forms.Label
    Public WithEvents lblComm As System.Windows.Forms.Label
    Public WithEvents lblAbbrev As System.Windows.Forms.Label
    Public WithEvents lblContent As System.Windows.Forms.Label
    Public WithEvents lblCopyright As System.Windows.Forms.Label
    Public WithEvents lblAuthor As System.Windows.Forms.Label
    Public WithEvents txtComm As System.Windows.Forms.TextBox
    Public WithEvents txtContent As System.Windows.Forms.TextBox
    Public WithEvents txtCopyright As System.Windows.Forms.TextBox
    Public WithEvents txtAuthor As System.Windows.Forms.TextBox
    Public WithEvents chkEnterAuthor As System.Windows.Forms.CheckBox
    Public WithEvents lblStatCount As System.Windows.Forms.Label
End Class
