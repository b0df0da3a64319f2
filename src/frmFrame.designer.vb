Partial Class frmFrame
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Friend WithEvents dlgOpen As System.Windows.Forms.OpenFileDialog
    Friend WithEvents dlgSave As System.Windows.Forms.SaveFileDialog
    Friend WithEvents dlgFolder As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents dlgColor As System.Windows.Forms.ColorDialog

    Friend WithEvents mnsMain As System.Windows.Forms.MenuStrip
    Friend WithEvents mmuFile As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mmuEdit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mmuUnit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mmuSettings As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mmuUser As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mmuSymbol As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mmuInfo As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mmuFileNew As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mmuLoad As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mmuClose As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mmuSepSaveAs As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mmuSaveAs As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mmuSepPrint As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mmuPrintCards As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mmuPrintList As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mmuSepImportExport As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mmuImport As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mmuExport As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mmuSepEnd As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mmuExit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mmuSepLoadLast As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mmuLoadLast_1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mmuImportWeb As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mmuSepImportWeb As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mmuImportVT_1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mmuImportVT_2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mmuSepImportTextFile As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mmuImportTextFile As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mmuExportVF As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mmuExportTextFile As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mmuEditVoc As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mmuEditStyle As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mmuEditFileInfo As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mmuUnitContinue As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mmuSepTut As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mmuTutNew As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mmuTutUnit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mmuSettingsOptions As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mmuSettingsPrinter As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mmuSepSettingsOutput As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mmuSettingsOutput As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mmuSettingsTemplates As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mmuSepSettingsSys As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mmuSettingsSysLearn As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mmuSettingsSysTut As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mmuSepSettingsStatus As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mmuSettingsStatus As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mmuSepUserInfo As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mmuUserInfo As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mmuUserHallOfFame As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mmuUserAccount As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mmuSepClearResults As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mmuSepUserNetLicence As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mmuUserNetLicence As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mmuHelpContext As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mmuHelpContents As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mmuHelpIndex As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents tmrLicence As System.Windows.Forms.Timer
    Public WithEvents lblStatus As System.Windows.Forms.Label
    Public WithEvents picFrameS As System.Windows.Forms.Panel
    Public WithEvents tmrBlink As System.Windows.Forms.Timer
End Class
