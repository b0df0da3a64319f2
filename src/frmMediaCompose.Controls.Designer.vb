Partial Class frmMediaCompose
    Inherits System.Windows.Forms.Form

#Region " Vom Windows Form Designer generierter Code "

    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Public WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents cboLang As System.Windows.Forms.ComboBox
    Friend WithEvents lstSourceVF As System.Windows.Forms.CheckedListBox
    Friend WithEvents pnlLinType As System.Windows.Forms.Panel
    Public WithEvents lblLinType As System.Windows.Forms.Label
    Public WithEvents chkPhrGap As System.Windows.Forms.CheckBox
    Public WithEvents chkWrdGap As System.Windows.Forms.CheckBox
    Public WithEvents chkPhrLinNormal As System.Windows.Forms.CheckBox
    Public WithEvents chkPhrLinComment As System.Windows.Forms.CheckBox
    Public WithEvents chkPhrLinForm As System.Windows.Forms.CheckBox
    Public WithEvents chkPhrAddInfo As System.Windows.Forms.CheckBox
    Public WithEvents chkWrdLinNormal As System.Windows.Forms.CheckBox
    Public WithEvents chkWrdLinComment As System.Windows.Forms.CheckBox
    Public WithEvents chkWrdLinForm As System.Windows.Forms.CheckBox
    Public WithEvents chkWrdAddInfo As System.Windows.Forms.CheckBox
    Public WithEvents chkSeparateTWordAndTSent As System.Windows.Forms.CheckBox
    Public WithEvents cmdStart As System.Windows.Forms.Button
    Public WithEvents lblVFiles As System.Windows.Forms.Label
    Public WithEvents lblStatus As System.Windows.Forms.Label
    Public WithEvents cmdAllSourceVF As System.Windows.Forms.Button
    Public WithEvents cmdNoneSourceVF As System.Windows.Forms.Button
    Friend WithEvents pnlLanguage As System.Windows.Forms.Panel
    Public WithEvents lblLinTypePhr As System.Windows.Forms.Label
    Public WithEvents lblLinTypeWrd As System.Windows.Forms.Label
    Public WithEvents lblAvoidTwins As System.Windows.Forms.Label
    Public WithEvents cmdPrefs As System.Windows.Forms.Button
    Public WithEvents lblDestFile As System.Windows.Forms.Label
    Public WithEvents cmdDatabasePathChange As System.Windows.Forms.Button
    Friend WithEvents txtDatabasePath As System.Windows.Forms.TextBox
    Friend WithEvents lblDatabasePath As System.Windows.Forms.Label
    Friend WithEvents fbdSource As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents lstIgnore As System.Windows.Forms.CheckedListBox
    Friend WithEvents chkIgnore As System.Windows.Forms.CheckBox
    Public WithEvents cmdIgnoreAll As System.Windows.Forms.Button
    Public WithEvents cmdIgnoreNone As System.Windows.Forms.Button
    Friend WithEvents txtDestFileTools As System.Windows.Forms.TextBox
    Friend WithEvents cboProductType As System.Windows.Forms.ComboBox
    Public WithEvents lblProductType As System.Windows.Forms.Label
    Friend WithEvents cboProduct As System.Windows.Forms.ComboBox
    Public WithEvents lblProduct As System.Windows.Forms.Label
    Friend WithEvents cboVersion As System.Windows.Forms.ComboBox
    Public WithEvents lblVersion As System.Windows.Forms.Label
    Friend WithEvents cboFilter As System.Windows.Forms.ComboBox
    Public WithEvents lblFilter As System.Windows.Forms.Label
    Friend WithEvents errError As System.Windows.Forms.ErrorProvider
    Friend WithEvents cboMedType As System.Windows.Forms.ComboBox
    Public WithEvents lblMedType As System.Windows.Forms.Label
    Friend WithEvents cboSource As System.Windows.Forms.ComboBox
    Public WithEvents lblSource As System.Windows.Forms.Label
    Public WithEvents lblLang As System.Windows.Forms.Label
    Public WithEvents lblVFs As System.Windows.Forms.Label
    Friend WithEvents pnlAudio As System.Windows.Forms.Panel
    Friend WithEvents chkConvertAudio As System.Windows.Forms.CheckBox
    Friend WithEvents chkAudioNormalize As System.Windows.Forms.CheckBox
    Friend WithEvents chkAudioCompress As System.Windows.Forms.CheckBox
    Friend WithEvents chkAudioCut As System.Windows.Forms.CheckBox
    Public WithEvents lblUseRigForEndings As System.Windows.Forms.Label
    Friend WithEvents chkUseRigForEndings As System.Windows.Forms.CheckBox
    Friend WithEvents tabCompose As System.Windows.Forms.TabControl
    Friend WithEvents tpgSourceVF As System.Windows.Forms.TabPage
    Friend WithEvents tpgSourceMedColl As System.Windows.Forms.TabPage
    Friend WithEvents tpgSourceRefTable As System.Windows.Forms.TabPage
    Friend WithEvents tpgIgnore As System.Windows.Forms.TabPage
    Friend WithEvents chkIgnoreSimilar As System.Windows.Forms.CheckBox
    Friend WithEvents chkIgnoreIdentical As System.Windows.Forms.CheckBox
    Public WithEvents lblSourceMedColl As System.Windows.Forms.Label
    Friend WithEvents lstSourceMedColl As System.Windows.Forms.CheckedListBox
    Public WithEvents cmdAllSourceMedColl As System.Windows.Forms.Button
    Public WithEvents cmdNoneSourceMedColl As System.Windows.Forms.Button
    Friend WithEvents lblRefTable As System.Windows.Forms.Label
    Public WithEvents cmdRefTableAddFile As System.Windows.Forms.Button
    Friend WithEvents lvwRefTable As System.Windows.Forms.ListView
    Public WithEvents cmdRefTableClear As System.Windows.Forms.Button

#End Region

End Class
