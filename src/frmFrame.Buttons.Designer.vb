Partial Class frmFrame
    Inherits System.Windows.Forms.Form

    Friend WithEvents imlGen As System.Windows.Forms.ImageList
    Friend WithEvents cmdUserLevel As System.Windows.Forms.Button
    Friend WithEvents cmdGenBack As System.Windows.Forms.Button
    Friend WithEvents cmdGenRefresh As System.Windows.Forms.Button
    Friend WithEvents cmdGenUpload As System.Windows.Forms.Button
    Friend WithEvents cmdGenCont As System.Windows.Forms.Button
    Friend WithEvents cmdGenOK As System.Windows.Forms.Button
    Friend WithEvents cmdGenStat As System.Windows.Forms.Button
    Friend WithEvents cmdGenTipp As System.Windows.Forms.Button      '-Tipp
    Friend WithEvents cmdGenTipps As System.Windows.Forms.Button      '-Tipps
    Friend WithEvents cmdGenPrint As System.Windows.Forms.Button
    Friend WithEvents cmdGenSolve As System.Windows.Forms.Button
    Friend WithEvents cmdGenInput As System.Windows.Forms.Button
    Friend WithEvents cmdGenPause As System.Windows.Forms.Button

    Friend WithEvents cmdEdit As System.Windows.Forms.Button
    Friend WithEvents cmdCorrect As System.Windows.Forms.Button	 '---- Correct Action


    Friend WithEvents cmdFullScreen As System.Windows.Forms.Button
    Friend WithEvents cmdDict As System.Windows.Forms.Button
    Friend WithEvents cmdInfo As System.Windows.Forms.Button
    Friend WithEvents cmdBook As System.Windows.Forms.Button
    Friend WithEvents picLogo As System.Windows.Forms.PictureBox
    Friend WithEvents picTrain As System.Windows.Forms.Panel
    Public WithEvents picFile As System.Windows.Forms.Panel
    Friend WithEvents mmuAdopt As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents picFileDir As System.Windows.Forms.PictureBox
    Friend WithEvents vsbFileDir As System.Windows.Forms.VScrollBar
    Friend WithEvents mmuInfoCredits As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmdGenIPAAN As System.Windows.Forms.Button
    Friend WithEvents cmdGenIPAQU As System.Windows.Forms.Button
    Friend WithEvents cmdGenTextAN As System.Windows.Forms.Button
    Friend WithEvents cmdGenTextQU As System.Windows.Forms.Button
    Friend WithEvents hlpHTML As System.Windows.Forms.HelpProvider
    Friend WithEvents mmuSmartAudio As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mmuTools As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mmuToolsSaveVFList As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mmuToolsCountPhr As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mmuCompileMedia As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mmuSepInfoSoftware As System.Windows.Forms.ToolStripSeparator
    Public WithEvents picTutPic As System.Windows.Forms.PictureBox
    Friend WithEvents mmuToolsAudioList As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mmuToolsExportToExcel As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mmuToolsImportFromExcel As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mmuSepToolsImportUI As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mmuToolsImportUI As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mmuUserSettings As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mmuHelpGlossary As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mmuSepToolsAudioMain As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mmuToolsAudioMain As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mmuUnitStart As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mmuUnitStartView As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mmuUnitStartSuper As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mmuUnitStartType As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mmuSepUnitStart1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mmuUnitStartTrain As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mmuUnitStartConnect As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mmuUnitStartDictation As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mmuUnitStartMChoice As System.Windows.Forms.ToolStripMenuItem
End Class
