Partial Class uctCrossword
    Inherits System.Windows.Forms.UserControl

    Friend WithEvents mmuFontSize_2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mmuFontSize_3 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mmuTextPos_0 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mmuTextPos_1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mmuTextPos_2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mmuTextPos_3 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mmuSepTextSize As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mmuTextSize_0 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mmuTextSize_1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mmuTextSize_2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mmuTextSize_3 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mmuTextSize_4 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mmuShowMistakes As System.Windows.Forms.ToolStripMenuItem

End Class
