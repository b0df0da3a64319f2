Partial Class frmOptions
    Inherits System.Windows.Forms.Form

    Public WithEvents cmdMusicSelNone1 As System.Windows.Forms.Button

    Public WithEvents cmdMusicSelAll1 As System.Windows.Forms.Button

    Public WithEvents cmdMusicSelNone0 As System.Windows.Forms.Button

    Public WithEvents cmdMusicSelAll0 As System.Windows.Forms.Button

    Public WithEvents chkRateTwins As System.Windows.Forms.CheckBox

    Public WithEvents txtSuppressAudioLang As System.Windows.Forms.TextBox

    Public WithEvents lblSuppressAudioLang As System.Windows.Forms.Label

    Public WithEvents txtMusicVolumeTrain As System.Windows.Forms.TextBox

    Public WithEvents lblMusicVolumeTrainPerc As System.Windows.Forms.Label

    Public WithEvents lblAlwaysDecodeMP3 As System.Windows.Forms.Label

    Public WithEvents chkAlwaysDecodeMP3 As System.Windows.Forms.CheckBox

    Public WithEvents lblDecodeMP3 As System.Windows.Forms.Label

    Public WithEvents lblPlayAudioDelayBetween As System.Windows.Forms.Label

    Public WithEvents txtPlayAudioDelayBetween As System.Windows.Forms.TextBox

    Public WithEvents lblPlayAudioDelayBetweenCapt As System.Windows.Forms.Label

    Public WithEvents txtDeskSizeXGap As System.Windows.Forms.TextBox

    Public WithEvents txtExpMaxGap As System.Windows.Forms.TextBox

    Public WithEvents txtExpMinGap As System.Windows.Forms.TextBox

    Public WithEvents txtDeskSizeYGap As System.Windows.Forms.TextBox

    Public WithEvents lblDeskSizeGap As System.Windows.Forms.Label

    Public WithEvents lblExpMaxGap As System.Windows.Forms.Label

    Public WithEvents lblViewGap As System.Windows.Forms.Label

    Public WithEvents lblDeskSizePxGap As System.Windows.Forms.Label

    Public WithEvents cboAlignAGap As System.Windows.Forms.ComboBox

    Public WithEvents cboAlignQGap As System.Windows.Forms.ComboBox

    Public WithEvents cboDispSentGap As System.Windows.Forms.ComboBox

    Public WithEvents cboDispInfoGap As System.Windows.Forms.ComboBox

    Public WithEvents chkAdjustPhrYPos As System.Windows.Forms.CheckBox

    Public WithEvents chkShowMedSymbolAud As System.Windows.Forms.CheckBox

    Public WithEvents lblColInfo As System.Windows.Forms.Label

    Public WithEvents lblMusicVolumeHAPIPerc As System.Windows.Forms.Label

    Public WithEvents txtMusicVolumeHAPI As System.Windows.Forms.TextBox

    Public WithEvents cboSortWrdAndPhr As System.Windows.Forms.ComboBox

    Public WithEvents lblSortWrdAndPhr As System.Windows.Forms.Label

    Public WithEvents lblHAPILang As System.Windows.Forms.Label

    Public WithEvents lblHAPITrainType As System.Windows.Forms.Label

    Public WithEvents lblHAPILimitConn As System.Windows.Forms.Label

    Public WithEvents lblHAPIGarbageConn As System.Windows.Forms.Label

    Public WithEvents cmdHapiTest As System.Windows.Forms.Button

    Friend WithEvents timHapiTest As System.Windows.Forms.Timer

    Friend WithEvents tpgHapi As System.Windows.Forms.TabPage

    Public WithEvents txtNoise As System.Windows.Forms.TextBox

    Public WithEvents txtGateWidth As System.Windows.Forms.TextBox

    Public WithEvents lblWavRec As System.Windows.Forms.Label

    Public WithEvents lblNoise As System.Windows.Forms.Label

    Public WithEvents lblGateWidthUnit As System.Windows.Forms.Label

    Public WithEvents lblWavRecInfo1 As System.Windows.Forms.Label

    Public WithEvents lblGateWidth As System.Windows.Forms.Label

    Public WithEvents cmdRecordNoise As System.Windows.Forms.Button

    Public WithEvents lblWavRecInfo2 As System.Windows.Forms.Label

    Public WithEvents cboMicrophone As System.Windows.Forms.ComboBox

    Public WithEvents lblMicrophone As System.Windows.Forms.Label

    Public WithEvents lblTranslation As System.Windows.Forms.Label

    Public WithEvents chkTranslationIfSolved As System.Windows.Forms.CheckBox

    Public WithEvents chkTranslationActive As System.Windows.Forms.CheckBox

    Public WithEvents cboControlVisEdgesFormGap As System.Windows.Forms.ComboBox

    Public WithEvents lblControlVisEdges As System.Windows.Forms.Label

    Public WithEvents chkControlVisEdgesExam As System.Windows.Forms.CheckBox

    Public WithEvents txtSpeakHAPISize As System.Windows.Forms.TextBox

    Public WithEvents lblSpeakHAPISize As System.Windows.Forms.Label

    Public WithEvents lblSpeakHAPISizePerc As System.Windows.Forms.Label

    Public WithEvents chkSuperDelayWhilePlaying As System.Windows.Forms.CheckBox

    Public WithEvents cboAudioPlayMode_12 As System.Windows.Forms.ComboBox

    Public WithEvents lblAudioPlayMode_12 As System.Windows.Forms.Label

    Public WithEvents chkShowLearned As System.Windows.Forms.CheckBox

    Public WithEvents chkTrazMaximize As System.Windows.Forms.CheckBox

    Public WithEvents chkHideIPAPhr As System.Windows.Forms.CheckBox

    Public WithEvents chkPlayMx2Too As System.Windows.Forms.CheckBox

    Public WithEvents lblTrazTitle As System.Windows.Forms.Label

    Friend WithEvents lblTrazBatSpeed As System.Windows.Forms.Label

    Friend WithEvents lblTrazBallSpeed As System.Windows.Forms.Label

    Friend WithEvents hsbTrazBatSpeed As System.Windows.Forms.HScrollBar

    Friend WithEvents hsbTrazBallSpeed As System.Windows.Forms.HScrollBar

    Friend WithEvents lblTrazBatSpeedCapt As System.Windows.Forms.Label

    Friend WithEvents lblTrazBallSpeedCapt As System.Windows.Forms.Label

    Friend WithEvents Label3 As System.Windows.Forms.Label

    Friend WithEvents lblTrazKeyLockCapt As System.Windows.Forms.Label

    Public WithEvents txtTrazGameSleep As System.Windows.Forms.TextBox

    Public WithEvents lblTrazGameSleepUnit As System.Windows.Forms.Label

    Public WithEvents txtTrazKeyLock As System.Windows.Forms.TextBox

    Public WithEvents lblTrazKeyLockUnit As System.Windows.Forms.Label

    Friend WithEvents lblTrazGameSleepCapt As System.Windows.Forms.Label

    Friend WithEvents pnlTraz As System.Windows.Forms.Panel

    Public WithEvents chkViewPlayAll As System.Windows.Forms.CheckBox

    Public WithEvents txtRtfInputFontSize As System.Windows.Forms.TextBox

    Public WithEvents lblRtfInputFontSize As System.Windows.Forms.Label

    Public WithEvents chkMusicHAPI As System.Windows.Forms.CheckBox

    Public WithEvents lblVolumeHeader As System.Windows.Forms.Label
End Class
