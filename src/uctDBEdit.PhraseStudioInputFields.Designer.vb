Partial Friend Class uctDBEdit
    Inherits System.Windows.Forms.UserControl

    '''<summary>
    '''imlMedia-Steuerelement.
    '''</summary>
    '''<remarks>
    '''Automatisch generiertes Feld.
    '''Zum Ändern Feldangabe vom Designer in die Code-Datei verschieben.
    '''</remarks>
    Friend WithEvents imlMedia As System.Windows.Forms.ImageList

    '''<summary>
    '''lblMedIcon_1_4-Steuerelement.
    '''</summary>
    '''<remarks>
    '''Automatisch generiertes Feld.
    '''Zum Ändern Feldangabe vom Designer in die Code-Datei verschieben.
    '''</remarks>
    Friend WithEvents lblMedIcon_1_4 As System.Windows.Forms.Label

    '''<summary>
    '''lblMedIcon_1_3-Steuerelement.
    '''</summary>
    '''<remarks>
    '''Automatisch generiertes Feld.
    '''Zum Ändern Feldangabe vom Designer in die Code-Datei verschieben.
    '''</remarks>
    Friend WithEvents lblMedIcon_1_3 As System.Windows.Forms.Label

    '''<summary>
    '''lblMedIcon_1_2-Steuerelement.
    '''</summary>
    '''<remarks>
    '''Automatisch generiertes Feld.
    '''Zum Ändern Feldangabe vom Designer in die Code-Datei verschieben.
    '''</remarks>
    Friend WithEvents lblMedIcon_1_2 As System.Windows.Forms.Label

    '''<summary>
    '''lblMedIcon_1_1-Steuerelement.
    '''</summary>
    '''<remarks>
    '''Automatisch generiertes Feld.
    '''Zum Ändern Feldangabe vom Designer in die Code-Datei verschieben.
    '''</remarks>
    Friend WithEvents lblMedIcon_1_1 As System.Windows.Forms.Label

    '''<summary>
    '''lblMedIcon_1_0-Steuerelement.
    '''</summary>
    '''<remarks>
    '''Automatisch generiertes Feld.
    '''Zum Ändern Feldangabe vom Designer in die Code-Datei verschieben.
    '''</remarks>
    Friend WithEvents lblMedIcon_1_0 As System.Windows.Forms.Label

    '''<summary>
    '''lblMedIcon_2_4-Steuerelement.
    '''</summary>
    '''<remarks>
    '''Automatisch generiertes Feld.
    '''Zum Ändern Feldangabe vom Designer in die Code-Datei verschieben.
    '''</remarks>
    Friend WithEvents lblMedIcon_2_4 As System.Windows.Forms.Label

    '''<summary>
    '''lblMedIcon_2_3-Steuerelement.
    '''</summary>
    '''<remarks>
    '''Automatisch generiertes Feld.
    '''Zum Ändern Feldangabe vom Designer in die Code-Datei verschieben.
    '''</remarks>
    Friend WithEvents lblMedIcon_2_3 As System.Windows.Forms.Label

    '''<summary>
    '''lblMedIcon_2_2-Steuerelement.
    '''</summary>
    '''<remarks>
    '''Automatisch generiertes Feld.
    '''Zum Ändern Feldangabe vom Designer in die Code-Datei verschieben.
    '''</remarks>
    Friend WithEvents lblMedIcon_2_2 As System.Windows.Forms.Label

    '''<summary>
    '''lblMedIcon_2_1-Steuerelement.
    '''</summary>
    '''<remarks>
    '''Automatisch generiertes Feld.
    '''Zum Ändern Feldangabe vom Designer in die Code-Datei verschieben.
    '''</remarks>
    Friend WithEvents lblMedIcon_2_1 As System.Windows.Forms.Label

    '''<summary>
    '''lblMedIcon_2_0-Steuerelement.
    '''</summary>
    '''<remarks>
    '''Automatisch generiertes Feld.
    '''Zum Ändern Feldangabe vom Designer in die Code-Datei verschieben.
    '''</remarks>
    Friend WithEvents lblMedIcon_2_0 As System.Windows.Forms.Label


    '''<summary>
    '''cmdSettings-Steuerelement.
    '''</summary>
    '''<remarks>
    '''Automatisch generiertes Feld.
    '''Zum Ändern Feldangabe vom Designer in die Code-Datei verschieben.
    '''</remarks>
    Public WithEvents cmdSettings As System.Windows.Forms.Button

    '''<summary>
    '''chkAutoComma-Steuerelement.
    '''</summary>
    '''<remarks>
    '''Automatisch generiertes Feld.
    '''Zum Ändern Feldangabe vom Designer in die Code-Datei verschieben.
    '''</remarks>
    Public WithEvents chkAutoComma As System.Windows.Forms.CheckBox

    '''<summary>
    '''cmdMed0-Steuerelement.
    '''</summary>
    '''<remarks>
    '''Automatisch generiertes Feld.
    '''Zum Ändern Feldangabe vom Designer in die Code-Datei verschieben.
    '''</remarks>
    Public WithEvents cmdMed0 As System.Windows.Forms.Button

    '''<summary>
    '''chkSearchWrd-Steuerelement.
    '''</summary>
    '''<remarks>
    '''Automatisch generiertes Feld.
    '''Zum Ändern Feldangabe vom Designer in die Code-Datei verschieben.
    '''</remarks>
    Public WithEvents chkSearchWrd As System.Windows.Forms.CheckBox

    '''<summary>
    '''mmuCancel-Steuerelement.
    '''</summary>
    '''<remarks>
    '''Automatisch generiertes Feld.
    '''Zum Ändern Feldangabe vom Designer in die Code-Datei verschieben.
    '''</remarks>
    Friend WithEvents mmuCancel As System.Windows.Forms.ToolStripMenuItem

    '''<summary>
    '''mmuEditTable-Steuerelement.
    '''</summary>
    '''<remarks>
    '''Automatisch generiertes Feld.
    '''Zum Ändern Feldangabe vom Designer in die Code-Datei verschieben.
    '''</remarks>
    Friend WithEvents mmuEditTable As System.Windows.Forms.ToolStripMenuItem

    '''<summary>
    '''mmuEditTableFillDown-Steuerelement.
    '''</summary>
    '''<remarks>
    '''Automatisch generiertes Feld.
    '''Zum Ändern Feldangabe vom Designer in die Code-Datei verschieben.
    '''</remarks>
    Friend WithEvents mmuEditTableFillDown As System.Windows.Forms.ToolStripMenuItem

    '''<summary>
    '''mmuEditTableFillUp-Steuerelement.
    '''</summary>
    '''<remarks>
    '''Automatisch generiertes Feld.
    '''Zum Ändern Feldangabe vom Designer in die Code-Datei verschieben.
    '''</remarks>
    Friend WithEvents mmuEditTableFillUp As System.Windows.Forms.ToolStripMenuItem

    '''<summary>
    '''chkSearch-Steuerelement.
    '''</summary>
    '''<remarks>
    '''Automatisch generiertes Feld.
    '''Zum Ändern Feldangabe vom Designer in die Code-Datei verschieben.
    '''</remarks>
    Public WithEvents chkSearch As System.Windows.Forms.CheckBox

    '''<summary>
    '''chkPnlCat-Steuerelement.
    '''</summary>
    '''<remarks>
    '''Automatisch generiertes Feld.
    '''Zum Ändern Feldangabe vom Designer in die Code-Datei verschieben.
    '''</remarks>
    Public WithEvents chkPnlCat As System.Windows.Forms.CheckBox

    '''<summary>
    '''chkEmpty-Steuerelement.
    '''</summary>
    '''<remarks>
    '''Automatisch generiertes Feld.
    '''Zum Ändern Feldangabe vom Designer in die Code-Datei verschieben.
    '''</remarks>
    Public WithEvents chkEmpty As System.Windows.Forms.CheckBox

    '''<summary>
    '''pnlChk-Steuerelement.
    '''</summary>
    '''<remarks>
    '''Automatisch generiertes Feld.
    '''Zum Ändern Feldangabe vom Designer in die Code-Datei verschieben.
    '''</remarks>
    Friend WithEvents pnlChk As System.Windows.Forms.Panel

    '''<summary>
    '''pnlHeightDisplay-Steuerelement.
    '''</summary>
    '''<remarks>
    '''Automatisch generiertes Feld.
    '''Zum Ändern Feldangabe vom Designer in die Code-Datei verschieben.
    '''</remarks>
    Friend WithEvents pnlHeightDisplay As System.Windows.Forms.Panel

    '''<summary>
    '''lblEmptyAutoComma-Steuerelement.
    '''</summary>
    '''<remarks>
    '''Automatisch generiertes Feld.
    '''Zum Ändern Feldangabe vom Designer in die Code-Datei verschieben.
    '''</remarks>
    Public WithEvents lblEmptyAutoComma As System.Windows.Forms.Label

    '''<summary>
    '''lblChk-Steuerelement.
    '''</summary>
    '''<remarks>
    '''Automatisch generiertes Feld.
    '''Zum Ändern Feldangabe vom Designer in die Code-Datei verschieben.
    '''</remarks>
    Public WithEvents lblChk As System.Windows.Forms.Label

    '''<summary>
    '''lblHeightDisplay-Steuerelement.
    '''</summary>
    '''<remarks>
    '''Automatisch generiertes Feld.
    '''Zum Ändern Feldangabe vom Designer in die Code-Datei verschieben.
    '''</remarks>
    Public WithEvents lblHeightDisplay As System.Windows.Forms.Label

    '''<summary>
    '''mmuEditAddCopy-Steuerelement.
    '''</summary>
    '''<remarks>
    '''Automatisch generiertes Feld.
    '''Zum Ändern Feldangabe vom Designer in die Code-Datei verschieben.
    '''</remarks>
    Friend WithEvents mmuEditAddCopy As System.Windows.Forms.ToolStripMenuItem

    '''<summary>
    '''pnlStudio1-Steuerelement.
    '''</summary>
    '''<remarks>
    '''Automatisch generiertes Feld.
    '''Zum Ändern Feldangabe vom Designer in die Code-Datei verschieben.
    '''</remarks>
    Public WithEvents pnlStudio1 As System.Windows.Forms.Panel

    '''<summary>
    '''lblStudio1Capt-Steuerelement.
    '''</summary>
    '''<remarks>
    '''Automatisch generiertes Feld.
    '''Zum Ändern Feldangabe vom Designer in die Code-Datei verschieben.
    '''</remarks>
    Public WithEvents lblStudio1Capt As System.Windows.Forms.Label

    '''<summary>
    '''pnlStudio2-Steuerelement.
    '''</summary>
    '''<remarks>
    '''Automatisch generiertes Feld.
    '''Zum Ändern Feldangabe vom Designer in die Code-Datei verschieben.
    '''</remarks>
    Public WithEvents pnlStudio2 As System.Windows.Forms.Panel

    '''<summary>
    '''lblStudio2Capt-Steuerelement.
    '''</summary>
    '''<remarks>
    '''Automatisch generiertes Feld.
    '''Zum Ändern Feldangabe vom Designer in die Code-Datei verschieben.
    '''</remarks>
    Public WithEvents lblStudio2Capt As System.Windows.Forms.Label

    '''<summary>
    '''cmdStudio1-Steuerelement.
    '''</summary>
    '''<remarks>
    '''Automatisch generiertes Feld.
    '''Zum Ändern Feldangabe vom Designer in die Code-Datei verschieben.
    '''</remarks>
    Public WithEvents cmdStudio1 As System.Windows.Forms.Button

    '''<summary>
    '''cmdStudio2-Steuerelement.
    '''</summary>
    '''<remarks>
    '''Automatisch generiertes Feld.
    '''Zum Ändern Feldangabe vom Designer in die Code-Datei verschieben.
    '''</remarks>
    Public WithEvents cmdStudio2 As System.Windows.Forms.Button

    '''<summary>
    '''lblStudio1-Steuerelement.
    '''</summary>
    '''<remarks>
    '''Automatisch generiertes Feld.
    '''Zum Ändern Feldangabe vom Designer in die Code-Datei verschieben.
    '''</remarks>
    Public WithEvents lblStudio1 As System.Windows.Forms.Label

    '''<summary>
    '''lblStudio2-Steuerelement.
    '''</summary>
    '''<remarks>
    '''Automatisch generiertes Feld.
    '''Zum Ändern Feldangabe vom Designer in die Code-Datei verschieben.
    '''</remarks>
    Public WithEvents lblStudio2 As System.Windows.Forms.Label

    '''<summary>
    '''lblWrd2Warning-Steuerelement.
    '''</summary>
    '''<remarks>
    '''Automatisch generiertes Feld.
    '''Zum Ändern Feldangabe vom Designer in die Code-Datei verschieben.
    '''</remarks>
    Public WithEvents lblWrd2Warning As System.Windows.Forms.Label

    '''<summary>
    '''lblWrd1Warning-Steuerelement.
    '''</summary>
    '''<remarks>
    '''Automatisch generiertes Feld.
    '''Zum Ändern Feldangabe vom Designer in die Code-Datei verschieben.
    '''</remarks>
    Public WithEvents lblWrd1Warning As System.Windows.Forms.Label

    '''<summary>
    '''pnlPhr2-Steuerelement.
    '''</summary>
    '''<remarks>
    '''Automatisch generiertes Feld.
    '''Zum Ändern Feldangabe vom Designer in die Code-Datei verschieben.
    '''</remarks>
    Public WithEvents pnlPhr2 As System.Windows.Forms.Panel

    '''<summary>
    '''lblPhr2Warning-Steuerelement.
    '''</summary>
    '''<remarks>
    '''Automatisch generiertes Feld.
    '''Zum Ändern Feldangabe vom Designer in die Code-Datei verschieben.
    '''</remarks>
    Public WithEvents lblPhr2Warning As System.Windows.Forms.Label

    '''<summary>
    '''rtfPhr_2_1-Steuerelement.
    '''</summary>
    '''<remarks>
    '''Automatisch generiertes Feld.
    '''Zum Ändern Feldangabe vom Designer in die Code-Datei verschieben.
    '''</remarks>
    Friend WithEvents rtfPhr_2_1 As System.Windows.Forms.RichTextBox

    '''<summary>
    '''vsbPhr2-Steuerelement.
    '''</summary>
    '''<remarks>
    '''Automatisch generiertes Feld.
    '''Zum Ändern Feldangabe vom Designer in die Code-Datei verschieben.
    '''</remarks>
    Public WithEvents vsbPhr2 As System.Windows.Forms.VScrollBar

    '''<summary>
    '''txtPhrSep_2_1-Steuerelement.
    '''</summary>
    '''<remarks>
    '''Automatisch generiertes Feld.
    '''Zum Ändern Feldangabe vom Designer in die Code-Datei verschieben.
    '''</remarks>
    Public WithEvents txtPhrSep_2_1 As System.Windows.Forms.TextBox

    '''<summary>
    '''lblPhr_2_1-Steuerelement.
    '''</summary>
    '''<remarks>
    '''Automatisch generiertes Feld.
    '''Zum Ändern Feldangabe vom Designer in die Code-Datei verschieben.
    '''</remarks>
    Public WithEvents lblPhr_2_1 As System.Windows.Forms.Label

    '''<summary>
    '''lblPhr2Capt-Steuerelement.
    '''</summary>
    '''<remarks>
    '''Automatisch generiertes Feld.
    '''Zum Ändern Feldangabe vom Designer in die Code-Datei verschieben.
    '''</remarks>
    Public WithEvents lblPhr2Capt As System.Windows.Forms.Label

    '''<summary>
    '''pnlPhr1-Steuerelement.
    '''</summary>
    '''<remarks>
    '''Automatisch generiertes Feld.
    '''Zum Ändern Feldangabe vom Designer in die Code-Datei verschieben.
    '''</remarks>
    Public WithEvents pnlPhr1 As System.Windows.Forms.Panel

    '''<summary>
    '''rtfPhr_1_1-Steuerelement.
    '''</summary>
    '''<remarks>
    '''Automatisch generiertes Feld.
    '''Zum Ändern Feldangabe vom Designer in die Code-Datei verschieben.
    '''</remarks>
    Friend WithEvents rtfPhr_1_1 As System.Windows.Forms.RichTextBox

    '''<summary>
    '''vsbPhr1-Steuerelement.
    '''</summary>
    '''<remarks>
    '''Automatisch generiertes Feld.
    '''Zum Ändern Feldangabe vom Designer in die Code-Datei verschieben.
    '''</remarks>
    Public WithEvents vsbPhr1 As System.Windows.Forms.VScrollBar

    '''<summary>
    '''txtPhrSep_1_1-Steuerelement.
    '''</summary>
    '''<remarks>
    '''Automatisch generiertes Feld.
    '''Zum Ändern Feldangabe vom Designer in die Code-Datei verschieben.
    '''</remarks>
    Public WithEvents txtPhrSep_1_1 As System.Windows.Forms.TextBox

    '''<summary>
    '''lblPhr_1_1-Steuerelement.
    '''</summary>
    '''<remarks>
    '''Automatisch generiertes Feld.
    '''Zum Ändern Feldangabe vom Designer in die Code-Datei verschieben.
    '''</remarks>
    Public WithEvents lblPhr_1_1 As System.Windows.Forms.Label

    '''<summary>
    '''lblPhr1Capt-Steuerelement.
    '''</summary>
    '''<remarks>
    '''Automatisch generiertes Feld.
    '''Zum Ändern Feldangabe vom Designer in die Code-Datei verschieben.
    '''</remarks>
    Public WithEvents lblPhr1Capt As System.Windows.Forms.Label

    '''<summary>
    '''lblPhr1Warning-Steuerelement.
    '''</summary>
    '''<remarks>
    '''Automatisch generiertes Feld.
    '''Zum Ändern Feldangabe vom Designer in die Code-Datei verschieben.
    '''</remarks>
    Public WithEvents lblPhr1Warning As System.Windows.Forms.Label

    '''<summary>
    '''txtPhrLines-Steuerelement.
    '''</summary>
    '''<remarks>
    '''Automatisch generiertes Feld.
    '''Zum Ändern Feldangabe vom Designer in die Code-Datei verschieben.
    '''</remarks>
    Public WithEvents txtPhrLines As System.Windows.Forms.TextBox

    '''<summary>
    '''lblAdd1Warning-Steuerelement.
    '''</summary>
    '''<remarks>
    '''Automatisch generiertes Feld.
    '''Zum Ändern Feldangabe vom Designer in die Code-Datei verschieben.
    '''</remarks>
    Public WithEvents lblAdd1Warning As System.Windows.Forms.Label

    '''<summary>
    '''lblAdd2Warning-Steuerelement.
    '''</summary>
    '''<remarks>
    '''Automatisch generiertes Feld.
    '''Zum Ändern Feldangabe vom Designer in die Code-Datei verschieben.
    '''</remarks>
    Public WithEvents lblAdd2Warning As System.Windows.Forms.Label

    '''<summary>
    '''lblMed1Warning-Steuerelement.
    '''</summary>
    '''<remarks>
    '''Automatisch generiertes Feld.
    '''Zum Ändern Feldangabe vom Designer in die Code-Datei verschieben.
    '''</remarks>
    Public WithEvents lblMed1Warning As System.Windows.Forms.Label

    '''<summary>
    '''lblMed2Warning-Steuerelement.
    '''</summary>
    '''<remarks>
    '''Automatisch generiertes Feld.
    '''Zum Ändern Feldangabe vom Designer in die Code-Datei verschieben.
    '''</remarks>
    Public WithEvents lblMed2Warning As System.Windows.Forms.Label

    '''<summary>
    '''chkPhr1-Steuerelement.
    '''</summary>
    '''<remarks>
    '''Automatisch generiertes Feld.
    '''Zum Ändern Feldangabe vom Designer in die Code-Datei verschieben.
    '''</remarks>
    Public WithEvents chkPhr1 As System.Windows.Forms.CheckBox

    '''<summary>
    '''chkShowSep-Steuerelement.
    '''</summary>
    '''<remarks>
    '''Automatisch generiertes Feld.
    '''Zum Ändern Feldangabe vom Designer in die Code-Datei verschieben.
    '''</remarks>
    Public WithEvents chkShowSep As System.Windows.Forms.CheckBox

    '''<summary>
    '''mmuSepEditInsertTable-Steuerelement.
    '''</summary>
    '''<remarks>
    '''Automatisch generiertes Feld.
    '''Zum Ändern Feldangabe vom Designer in die Code-Datei verschieben.
    '''</remarks>
    Friend WithEvents mmuSepEditInsertTable As System.Windows.Forms.ToolStripSeparator

    '''<summary>
    '''mmuEditInsertTable-Steuerelement.
    '''</summary>
    '''<remarks>
    '''Automatisch generiertes Feld.
    '''Zum Ändern Feldangabe vom Designer in die Code-Datei verschieben.
    '''</remarks>
    Friend WithEvents mmuEditInsertTable As System.Windows.Forms.ToolStripMenuItem

    '''<summary>
    '''mmuInput-Steuerelement.
    '''</summary>
    '''<remarks>
    '''Automatisch generiertes Feld.
    '''Zum Ändern Feldangabe vom Designer in die Code-Datei verschieben.
    '''</remarks>
    Friend WithEvents mmuInput As System.Windows.Forms.ToolStripMenuItem

    '''<summary>
    '''mmuInputEmpty-Steuerelement.
    '''</summary>
    '''<remarks>
    '''Automatisch generiertes Feld.
    '''Zum Ändern Feldangabe vom Designer in die Code-Datei verschieben.
    '''</remarks>
    Friend WithEvents mmuInputEmpty As System.Windows.Forms.ToolStripMenuItem

    '''<summary>
    '''mmuInputAutoComma-Steuerelement.
    '''</summary>
    '''<remarks>
    '''Automatisch generiertes Feld.
    '''Zum Ändern Feldangabe vom Designer in die Code-Datei verschieben.
    '''</remarks>
    Friend WithEvents mmuInputAutoComma As System.Windows.Forms.ToolStripMenuItem

    '''<summary>
    '''mmuSepInput1-Steuerelement.
    '''</summary>
    '''<remarks>
    '''Automatisch generiertes Feld.
    '''Zum Ändern Feldangabe vom Designer in die Code-Datei verschieben.
    '''</remarks>
    Friend WithEvents mmuSepInput1 As System.Windows.Forms.ToolStripSeparator

    '''<summary>
    '''mmuInputHeight-Steuerelement.
    '''</summary>
    '''<remarks>
    '''Automatisch generiertes Feld.
    '''Zum Ändern Feldangabe vom Designer in die Code-Datei verschieben.
    '''</remarks>
    Friend WithEvents mmuInputHeight As System.Windows.Forms.ToolStripMenuItem

    '''<summary>
    '''mmuInputDisplay-Steuerelement.
    '''</summary>
    '''<remarks>
    '''Automatisch generiertes Feld.
    '''Zum Ändern Feldangabe vom Designer in die Code-Datei verschieben.
    '''</remarks>
    Friend WithEvents mmuInputDisplay As System.Windows.Forms.ToolStripMenuItem

    '''<summary>
    '''mmuInputHeightSmaller-Steuerelement.
    '''</summary>
    '''<remarks>
    '''Automatisch generiertes Feld.
    '''Zum Ändern Feldangabe vom Designer in die Code-Datei verschieben.
    '''</remarks>
    Friend WithEvents mmuInputHeightSmaller As System.Windows.Forms.ToolStripMenuItem

    '''<summary>
    '''mmuInputHeightStandard-Steuerelement.
    '''</summary>
    '''<remarks>
    '''Automatisch generiertes Feld.
    '''Zum Ändern Feldangabe vom Designer in die Code-Datei verschieben.
    '''</remarks>
    Friend WithEvents mmuInputHeightStandard As System.Windows.Forms.ToolStripMenuItem

    '''<summary>
    '''mmuInputHeightLarger-Steuerelement.
    '''</summary>
    '''<remarks>
    '''Automatisch generiertes Feld.
    '''Zum Ändern Feldangabe vom Designer in die Code-Datei verschieben.
    '''</remarks>
    Friend WithEvents mmuInputHeightLarger As System.Windows.Forms.ToolStripMenuItem

    '''<summary>
    '''mmuInputDisplaySmaller-Steuerelement.
    '''</summary>
    '''<remarks>
    '''Automatisch generiertes Feld.
    '''Zum Ändern Feldangabe vom Designer in die Code-Datei verschieben.
    '''</remarks>
    Friend WithEvents mmuInputDisplaySmaller As System.Windows.Forms.ToolStripMenuItem

    '''<summary>
    '''mmuInputDisplayStandard-Steuerelement.
    '''</summary>
    '''<remarks>
    '''Automatisch generiertes Feld.
    '''Zum Ändern Feldangabe vom Designer in die Code-Datei verschieben.
    '''</remarks>
    Friend WithEvents mmuInputDisplayStandard As System.Windows.Forms.ToolStripMenuItem

    '''<summary>
    '''mmuInputDisplayLarger-Steuerelement.
    '''</summary>
    '''<remarks>
    '''Automatisch generiertes Feld.
    '''Zum Ändern Feldangabe vom Designer in die Code-Datei verschieben.
    '''</remarks>
    Friend WithEvents mmuInputDisplayLarger As System.Windows.Forms.ToolStripMenuItem

    '''<summary>
    '''mmuInputShowSep-Steuerelement.
    '''</summary>
    '''<remarks>
    '''Automatisch generiertes Feld.
    '''Zum Ändern Feldangabe vom Designer in die Code-Datei verschieben.
    '''</remarks>
    Friend WithEvents mmuInputShowSep As System.Windows.Forms.ToolStripMenuItem

    '''<summary>
    '''mmuWikiTextToClipboard-Steuerelement.
    '''</summary>
    '''<remarks>
    '''Automatisch generiertes Feld.
    '''Zum Ändern Feldangabe vom Designer in die Code-Datei verschieben.
    '''</remarks>
    Friend WithEvents mmuWikiTextToClipboard As System.Windows.Forms.ToolStripMenuItem
End Class
