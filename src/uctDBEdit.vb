<Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class uctDBEdit
    Inherits System.Windows.Forms.UserControl

#Region "Vom Windows Form-Designer generierter Code"
    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' The Windows Forms designer rewrites this region, so hand edits here can be lost. ToolTip1 is
    ''' the only control declared without WithEvents, so no Handles clause can bind to its events.
    ''' </summary>
    Public ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents mmuGapGuessing As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mmuGapImport As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents pnlVis As System.Windows.Forms.Panel
    Friend WithEvents mmuZConvertFonts As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mmuConvertFontBwHebbFromSHebrew As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mmuConvertFontBwGrklFromSGreek As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mmuConvertFontBwGrklFromGreek As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mmuConvertFontUnicodeFromBwGrkl As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mmuConvertFontUnicodeFromGreek As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mmuConvertFontUnicodeFromSGreek As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mmuConvertFontUnicodeFromBwHebb As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mmuConvertFontUnicodeFromSHebrew As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mmuConvertFontUnicodeFromShalomOldStyle As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mmuTrim As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mmuSplitVLins As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mmuSepMove As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mmuMoveToNum As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mmuMoveToPos As System.Windows.Forms.ToolStripMenuItem
#End Region

#Region "Required"
    ''' <summary>
    ''' A compile-time constant that names this control in genuForm. It is the same for every
    ''' instance.
    ''' </summary>
    Private Const meintForm As genuForm = genuForm.DBEdit
    ''' <summary>
    ''' This is False until it is set, because Boolean fields default to False.
    ''' </summary>
    Friend mblnInitializeDone As Boolean
    Friend mUctInfo As clsUctInfo

    Private mAct As clsAct
    Private mVF As clsVF
#End Region

#Region "Local constants"
    ''' <summary>
    ''' Both factor ranges share the upper bound of 5.0 and the step of 1.2. Only the lower bound
    ''' differs: 0.2 here against 0.5 for the RTF height.
    ''' </summary>
    Private Const msngDISPLAY_SIZE_FAC_MAX As Single = 5.0F
    Private Const msngDISPLAY_SIZE_FAC_STEP As Single = 1.2F
    Private Const msngRTF_HEIGHT_FAC_MIN As Single = 0.5F
    Private Const msngRTF_HEIGHT_FAC_MAX As Single = 5.0F
    Private Const msngRTF_HEIGHT_FAC_STEP As Single = 1.2F
    ''' <summary>
    ''' These are fixed pixel widths, visible to the rest of the program through Friend. Together
    ''' they add up to 24 + 47 + 24 = 95 pixels.
    ''' </summary>
    Friend Const mintGRID_ROW_HEADERS_WIDTH_PX As Integer = 24
    Friend Const mintGRID_ID_COLUMN_WIDTH_PX As Integer = 47
    Friend Const mintGRID_VSB_WIDTH_PX As Integer = 24
#End Region

#Region "Local variables"
    ''' <summary>
    ''' This is 0 until it is assigned, so any gap taken from it is zero before setup runs.
    ''' </summary>
    Friend mintRTF_GAP_px As Integer

    ''' <summary>
    ''' Both are compile-time constants set to True, so changing either one takes a rebuild.
    ''' </summary>
    Private Const mblnROW_SCOPE_COMMIT_VOC As Boolean = True
    Private Const mblnROW_SCOPE_COMMIT_CAT As Boolean = True

    Friend mTxtWrdLines As clsTxtNum
    Friend mTxtPhrLines As clsTxtNum
    Friend mTxtAddLines As clsTxtNum
    Friend mTxtTabLines As clsTxtNum

    Friend mSpecialChar As clsSpecialChar   'Needs initialisation

    Private mSelection As clsSelection
    Private mVirtualDgvVoc As clsVirtualDgvVoc
    ''' <summary>
    ''' This is Nothing until it is created, like the other unbounded arrays in this class.
    ''' </summary>
    Private mVirtualDgvCat() As clsVirtualDgvCat   'Array to combine the different classes for the Cat tables in one table

    Private mSearchResultPos As clsSearchResultPos
    Private mintCurVocID As Integer

    ''' <summary>
    ''' This is Nothing until an array is created, so every per-language lookup depends on that
    ''' array being created first.
    ''' </summary>
    Private mCurEntry() As clsCurEntry      'Provides info about the current entry, for each language
    Private mVPView() As clsVP              'Array declares clsVP for each language
    Private mVPLayoutArgs As clsVPLayoutArgs
    Private mVPLayoutScale As clsVPLayoutScale
    Private mViewCache() As clsDBEditViewCache    'Displayed languages (in Studio mode)

    ''' <summary>
    ''' A Single field starts at 0 until it is assigned, which is below msngDISPLAY_SIZE_FAC_MIN. It
    ''' needs a real value before anything scales by it.
    ''' </summary>
    Friend msngDisplaySizeFac As Single 'Size adjusted by the user using the cmdDisplayLarger, etc. buttons
    ''' <summary>
    ''' This also starts at 0, below msngRTF_HEIGHT_FAC_MIN of 0.5, until it is assigned.
    ''' </summary>
    Friend msngRTFHeightFac As Single 'Height adjusted by the user using the cmdHeightNormal, etc. buttons

    Private mblnVisView As Boolean
    Private mblnVisTab As Boolean
    Private meintCboCatFieldType() As genuFT  'FT setting of the CboCatField
    Private mCatEntryRef() As clsCatEntryRef         'Reference between CboCatEntry and CboCatField, set for each language

    Private meintDgvEditFT() As genuFT  'FTs for the columns of DgvEdit (Wich FT-type is used to be inserted in this column)
    Private mstrDgvEditFName() As String 'FNames for the columns of DgvEdit
    Private meintCboCatTableType() As genuFT 'Type of the entries in the CatTables
    ''' <summary>
    ''' mintNCboCatTableType counts the entries in use in meintCboCatTableType and has to stay
    ''' within mintMCboCatTableType, the prepared size.
    ''' </summary>
    Private mintNCboCatTableType As Integer 'Real number of entries when tables are ready
    Private mintMCboCatTableType As Integer 'Max number of entries (prepared)

    Private mintChanging As Integer            'For preventing change code from being executed twice
    Private mblnChangingVsbNum As Boolean      'True, if the code triggered by a change in vsbNum is executed
    Private mblnChangingChkEmpty As Boolean    'True, if the code triggered by a change in chkEmpty is executed
    Private mblnChangingChkAutoComma As Boolean    'True, if the code triggered by a change in chkAutoComma is executed
    Private mblnChangingChkShowSep As Boolean    'True, if the code triggered by a change in chkShowSep is executed
    ''' <summary>
    ''' Each of the three input options has one guard flag for its checkbox and a separate one for
    ''' its menu item, so the two guards can be set independently.
    ''' </summary>
    Private mblnChangingMmuInputEmpty As Boolean
    Private mblnChangingMmuInputAutoComma As Boolean
    Private mblnChangingMmuInputShowSep As Boolean
    Friend mblnChangingCboStyle As Boolean     'True, if the code triggered by a change in cboStyle is executed 
    Friend mblnChangingTxtLines As Boolean      'True, if the code triggered by a change in txtWrdLines, txtPhrLines or txtAddLines is executed 
    Friend mblnChangingCboCatField As Boolean  'True, if the code triggered by a change in cboCatField() is executed 
    Friend mblnChangingCboCatEntry As Boolean  'True, if the code triggered by a change in cboCatEntry() is executed
    Private mblnChangingDgvVocColumnWidth As Boolean  'True, if the code triggered by a change in with in the dgvVoc is executed
    Private mblnChangingTabEdit As Boolean    'True, if the code triggered by a change in tabEdit is executed

    'CHANGE: adjust these numbers, if you change the layout of the tabTables
    Private Const mintM_CAT_TABLE As Integer = 3
    ''' <summary>
    ''' These control arrays are declared without bounds, so each is Nothing until an array is
    ''' assigned. Indexing one before that throws a NullReferenceException.
    ''' </summary>
    Private mmuStyle() As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' mintM_CAT_TABLE above is 3, the same count as the designer controls cboCatTable_1 to
    ''' cboCatTable_3 and dgvCat_1 to dgvCat_3. The constant and those controls have to change
    ''' together.
    ''' </summary>
    Private cboCatTable() As System.Windows.Forms.ComboBox
    Private dgvEdit() As System.Windows.Forms.DataGridView

    Friend mPanelWrd() As clsEditPanel
    Friend mPanelPhr() As clsEditPanel
    Friend mPanelAdd() As clsEditPanel
    Friend mPanelMed() As clsEditPanelMed
    Private pnlStudio() As System.Windows.Forms.Panel
    Private pnlView() As System.Windows.Forms.Panel
    Friend lblStudioCapt() As System.Windows.Forms.Label
    Friend lblViewCapt() As System.Windows.Forms.Label
    Friend lblStudio() As System.Windows.Forms.Label
    Friend vsbView() As System.Windows.Forms.VScrollBar
    Private picView() As System.Windows.Forms.PictureBox
    Friend cmdStudio() As System.Windows.Forms.Button
    Private cboCatField() As System.Windows.Forms.ComboBox
    Private cboCatEntry() As System.Windows.Forms.ComboBox

    Private rtfPaste As System.Windows.Forms.RichTextBox     'Richtextbox to paste in empty cells
    Private txtLastSearchFocus As System.Windows.Forms.TextBox
    Private txtLastSearchDuringFocus As System.Windows.Forms.TextBox

    Private mintNTabControl As Integer  'Real number of entries
    Private mintMTabControl As Integer  'Max number of entries (prepared)
    Private mintNMmuStyle As Integer    'Is set to mMTabControl

    'Parameters for entering points
    Private mblnGivePoints As Boolean
    Private mblnGiveVoc As Boolean
    ''' <summary>
    ''' Rectangle is a value type, so this field is never Nothing. Until it is assigned it holds an
    ''' empty rectangle at 0,0 with zero size.
    ''' </summary>
    Private mrecEntryControls As System.Drawing.Rectangle
#End Region
End Class
