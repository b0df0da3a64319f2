<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class frmFrame
    Inherits System.Windows.Forms.Form

#Region "Windows Form Designer generated code "
    ''' <summary>
    ''' This is declared without WithEvents, unlike the designer fields above, so no Handles clause
    ''' can target it. It is Public, but the class is Friend, so it is still reachable only within
    ''' this assembly.
    ''' </summary>
    Public ToolTip1 As System.Windows.Forms.ToolTip
    Private components As System.ComponentModel.IContainer
#End Region

    ''' <summary>
    ''' Identifies this window to modForms through the genuForm enumeration. Being Const, it is
    ''' fixed at compile time and is the same for every instance.
    ''' </summary>
    Private Const meintForm As modForms.genuForm = modForms.genuForm.Frame
    ''' <summary>
    ''' Boolean fields start False in VB, so each of these flags reads as not yet done until code
    ''' sets it.
    ''' </summary>
    Private mblnInitializeDone As Boolean
    Private mblnJustLoaded As Boolean
    Private mblnActivatedCompleted As Boolean
    Private mblnFrmBoundsSet As Boolean
    ''' <summary>
    ''' Declared Friend, so other classes in this assembly can read and replace this object
    ''' directly, not only this form.
    ''' </summary>
    Friend mAct As clsAct
    Private mUnitOpt As clsUnitOpt
    Friend mURLConfig As clsURLConfig
    ''' <summary>
    ''' 1024 x 768 px is a 4:3 shape (1024 / 768 = 4 / 3).
    ''' </summary>
    Private Const mintSTART_WIDTH_px As Integer = 1024
    Private Const mintSTART_HEIGHT_px As Integer = 768
    ''' <summary>
    ''' Despite the mstr prefix, these are Integer constants. Every OFF is 0 and every ON is 1, so
    ''' the value alone does not tell which button a state belongs to. A state can be flipped as 1 -
    ''' state (1 - 0 = 1, 1 - 1 = 0).
    ''' </summary>
    Private Const mstrCMD_STATE_BOOK_OFF As Integer = 0
    Private Const mstrCMD_STATE_BOOK_ON As Integer = 1
    Private Const mstrCMD_STATE_FULL_SCREEN_OFF As Integer = 0
    Private Const mstrCMD_STATE_FULL_SCREEN_ON As Integer = 1
    Private Const mstrCMD_STATE_PHON_OFF As Integer = 0
    Private Const mstrCMD_STATE_PHON_ON As Integer = 1
    Private Const mstrCMD_STATE_TEXT_OFF As Integer = 0
    Private Const mstrCMD_STATE_TEXT_ON As Integer = 1
    Private Const mstrCMD_STATE_TRAZ_FULL_SCREEN_OFF As Integer = 0
    Private Const mstrCMD_STATE_TRAZ_FULL_SCREEN_ON As Integer = 1
    ''' <summary>
    ''' The value is zero, so it adds no inset wherever it is used as a margin around the client
    ''' area.
    ''' </summary>
    Private Const mintCLIENT_BORDER_px As Integer = 0
    ''' <summary>
    ''' The standard height exceeds the minimum used alongside the new-content task panel by 570 -
    ''' 272 = 298 px.
    ''' </summary>
    Private Const mintPIC_FILE_HEIGHT_STANDARD_px As Integer = 570
    Private Const mintPIC_FILE_HEIGHT_NEW_CONT_MIN_px As Integer = 272
    ''' <summary>
    ''' String fields start as Nothing, not "". VB's = "" comparison treats Nothing as empty, but
    ''' calling a String method on this field before it is assigned throws NullReferenceException.
    ''' </summary>
    Private mstrFolder As String
    ''' <summary>
    ''' Declared Friend, so code outside this form in the same assembly can reach the file directory
    ''' object directly.
    ''' </summary>
    Friend mFileDir As clsChapDirs
    Private mFileDirStyles As clsDirStyles
    Private mstrFileListFolder As String
    Private mPopupFileDirEntry As clsFileDirEntry
    Friend mTasks As clsTasks
    Friend mTasksNewCont As clsTasks
    Private mSymbolsLeft As clsFrameSymbols
    Private mSymbolsGen As clsFrameSymbols
    Private mSymbolsRight As clsFrameSymbols
    ''' <summary>
    ''' The value 18 matches the general toolbar buttons declared above, cmdGenBack through
    ''' cmdGenTrazFullScreen, and the mmuSymbol items that mirror them. Keep this count in step with
    ''' those controls when one is added or removed. Used as a VB array upper bound, 18 gives 19
    ''' elements, indices 0 to 18.
    ''' </summary>
    Private Const mintN_CMD_GEN As Short = 18
    ''' <summary>
    ''' Array fields are Nothing until assigned, so indexing any of these arrays before they are set
    ''' up throws NullReferenceException.
    ''' </summary>
    Private cmdGen() As System.Windows.Forms.Button
    Private mmuGenSymbol() As System.Windows.Forms.ToolStripMenuItem
    Friend mmuLoadLast() As System.Windows.Forms.ToolStripMenuItem
    Private intMMmuLoadLast As Integer
    Friend mmuURLConfig() As System.Windows.Forms.ToolStripMenuItem
    Private intMMmuURLConfig As Integer
    Friend mmuImportVT() As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' Typed as ToolStripItem rather than ToolStripMenuItem, so it can hold separators as well. A
    ''' ToolStripSeparator is a ToolStripItem but not a ToolStripMenuItem, so casting an element to
    ''' a menu item fails when it is a separator.
    ''' </summary>
    Friend mnuChild() As System.Windows.Forms.ToolStripItem
    ''' <summary>
    ''' Unlike the other menu families, the user-level items start at suffix 0: mmuUserLevelL_0 to
    ''' _3 are four items.
    ''' </summary>
    Private mmuUserLevelL() As System.Windows.Forms.ToolStripMenuItem
    Private mmuInfoFontMap() As System.Windows.Forms.ToolStripMenuItem
    Friend mblnShowingFontMap As Boolean
    ''' <summary>
    ''' Short holds only -32768 to 32767, so a step value outside that range overflows when
    ''' assigned.
    ''' </summary>
    Friend mshoMenuStep As Short
    Private mblnFullScreen As Boolean
    Private mintBookVocID As Integer
    Private mintCorrectVocID As Integer
    ''' <summary>
    ''' Rectangle is a structure, so this field holds its own value and starts as Rectangle.Empty
    ''' (0, 0, 0, 0). Changing a copy taken from it does not change the field.
    ''' </summary>
    Private mrecPicTutPicBounds As System.Drawing.Rectangle
    Private mstrTitle As String
    Private mTextRendererMenu As clsTextRenderer
    ''' <summary>
    ''' System.Drawing.Image holds unmanaged GDI+ resources and implements IDisposable. Replacing
    ''' one of these fields without disposing the previous image leaves that image for the finalizer
    ''' to release.
    ''' </summary>
    Private mimgMenuL As System.Drawing.Image
    Private mimgMenuM As System.Drawing.Image
    Private mimgMenuR_ProgramTitle As System.Drawing.Image
    Private mstrImgMenuRCaption As String
    ''' <summary>
    ''' Two separate heights for the task picture, one for when the tutorial picture is shown and
    ''' one for when it is not. Both start at 0 until assigned.
    ''' </summary>
    Private mintPicTaskHeightWithTutPic As Integer
    Private mintPicTaskHeightWithoutTutPic As Integer
    Private mblnInstallPackages As Boolean
    Private mintDelMe As Integer

End Class
