Partial Class frmFrame
    Inherits System.Windows.Forms.Form

    Friend WithEvents mmuSepInfoVF As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mmuInfoVF As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mmuInfoAbbrev As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mmuInfoMusic As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mmuInfoSoftware As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmsVPath As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents cmuVPathRename As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmuVPathDelete As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmuSep11 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents cmuVPathAdd As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmsVFile As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents cmuVFileRename As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmuVFileDelete As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmuSep15 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents cmuVFileMove As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmuVFileMoveFolder As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmuVFileMovePrivate As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmuVFileMovePublic As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmuVFileCopy As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmuVFileCopyFolder As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmuVFileCopyPrivate As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmuVFileCopyPublic As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmuVFileCopyName As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmuSep17 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents cmuVFileInfo As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents dlgPrint As System.Windows.Forms.PrintDialog
End Class
