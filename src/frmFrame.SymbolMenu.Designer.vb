Partial Class frmFrame
    Inherits System.Windows.Forms.Form

    Friend WithEvents mmuSymbolIPAAN As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mmuSymbolInput As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mmuSymbolTranslation As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mmuSymbolStat As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mmuSymbolTrazFullScreen As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mmuSymbolPrint As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mmuSymbolSolve As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mmuSymbolTipps As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mmuSymbolTipp As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mmuSymbolOK As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mmuSymbolCont As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mmuSymbolUpload As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mmuSymbolRefresh As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mmuSepSymbol2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mmuSymbolBook As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mmuSymbolFullScreen As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mmuSymbolUserLevel As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mmuImportExtract As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mmuToolsOnline As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mmuToolsStatsAndLists As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mmuToolsCreateVF As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mmuSepToolsCreate As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mmuSepToolsGruWoSents As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mmuSepToolsRefreshVF As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mmuSepToolsEText As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mmuToolsCreateMedColl As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mmuToolsTest As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mmuSepToolsCreateMedCollPic As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mmuSepToolsCreateMedCollPho As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mmuSepToolsDev As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mmuSepToolsStats As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mmuEditGrammarInfo As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mmuSepToolsCreateGrammarInfoList As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mmuToolsCreateGrammarInfoList As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mmuToolsAML As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mmuToolsTestOnTheFly As System.Windows.Forms.ToolStripMenuItem
End Class
