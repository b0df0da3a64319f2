Option Explicit On

Partial Friend Class frmMediaCompose
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Try/Finally makes MyBase.Dispose run even when disposing the components throws, so the
        ' form's own window handle and resources are still released.
        Try
            ' Managed components are only disposed on an explicit Dispose; when called from the
            ' finalizer (disposing False) other managed objects may already be finalized and must
            ' not be touched.
            If disposing Then
                ' components stays Nothing when the designer added no container-owned components,
                ' so this guard avoids a NullReferenceException.
                If Not (components Is Nothing) Then
                    components.Dispose()
                End If
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    Friend WithEvents lblMedPath As System.Windows.Forms.Label
    Friend WithEvents txtMedPath As System.Windows.Forms.TextBox
    Friend WithEvents lblVFNewSuffixInfo As System.Windows.Forms.Label
    Friend WithEvents optDestFileNew As System.Windows.Forms.RadioButton
    Friend WithEvents optDestFileAppend As System.Windows.Forms.RadioButton
    Friend WithEvents txtDestFileNew As System.Windows.Forms.TextBox
    Friend WithEvents txtVFNewSuffix As System.Windows.Forms.TextBox
    Friend WithEvents chkVFNewSuffix As System.Windows.Forms.CheckBox
    Friend WithEvents cboDestFileAppend As System.Windows.Forms.ComboBox
    Friend WithEvents pnlDatabase As System.Windows.Forms.Panel
    Friend WithEvents cboConvertAudioFormat As System.Windows.Forms.ComboBox
    Friend WithEvents cboAuthorType As System.Windows.Forms.ComboBox
    Friend WithEvents pnlFilter As System.Windows.Forms.Panel
    Friend WithEvents cboFilterBookmark As System.Windows.Forms.ComboBox
    Friend WithEvents cboFilterDeleted As System.Windows.Forms.ComboBox
    Friend WithEvents cboFilterTested As System.Windows.Forms.ComboBox
    Friend WithEvents txtFilterDateMax As System.Windows.Forms.TextBox
    Friend WithEvents txtFilterDateMin As System.Windows.Forms.TextBox
    Friend WithEvents txtFilterTextMax As System.Windows.Forms.TextBox
    Friend WithEvents txtFilterTextMin As System.Windows.Forms.TextBox
    Friend WithEvents cboFilterText As System.Windows.Forms.ComboBox
    Friend WithEvents cboDestEntrySetDate As System.Windows.Forms.ComboBox
    Friend WithEvents cboDestEntrySetBookmark As System.Windows.Forms.ComboBox
    Friend WithEvents cboDestEntrySetDeleted As System.Windows.Forms.ComboBox
    Friend WithEvents cboDestEntrySetTested As System.Windows.Forms.ComboBox
    Friend WithEvents cboDestFileNewLocation As System.Windows.Forms.ComboBox
    Friend WithEvents txtSpeakerPriority As System.Windows.Forms.TextBox
    Friend WithEvents lblSpeakerPriority As System.Windows.Forms.Label
    Friend WithEvents tabDest As System.Windows.Forms.TabControl
    Friend WithEvents tpgDestMedColl As System.Windows.Forms.TabPage
    Friend WithEvents tpgDestMedCollTools As System.Windows.Forms.TabPage
    Friend WithEvents tpgDestEntrySettings As System.Windows.Forms.TabPage
    Friend WithEvents txtSourceVFInfo As System.Windows.Forms.TextBox
#End Region


#Region " Variables, Constants "

    ''' <summary>
    ''' An enum member can be a Const because enum values are fixed at compile time; this value
    ''' identifies this form to modForms.
    ''' </summary>
    Private Const meintForm As modForms.genuForm = modForms.genuForm.MediaCompose
    ''' <summary>
    ''' Like any Boolean field this starts as False, so it reads False until code sets it.
    ''' </summary>
    Private mblnInitializeDone As Boolean
    
    Private Const mintSTART_WIDTH_px As Integer = 1024
    Private Const mintSTART_HEIGHT_px As Integer = 768
    ''' <summary>
    ''' The two column fractions add up to 1.0, e.g. with 1000 px available each column gets 0.5 *
    ''' 1000 = 500 px; if one fraction changes, change the other as well or the columns no longer
    ''' add up to the full width.
    ''' </summary>
    Private Const msngWIDTH_COL_KEY As Single = 0.5  'percentage of the width for the shortcut column
    Private Const msngWIDTH_COL_FILE As Single = 0.5  'percentage of the width for file column
    Private Const mintWIDTH_VSB_px As Integer = 24
    Private Const mintWIDTH_MIN_px As Integer = 40
    Private Const mintCBO_VERSION_START As Integer = 3
    Friend mTxtFilterDateMin As clsTxtDate
    Friend mTxtFilterDateMax As clsTxtDate
    Friend meintCall_DestLocationTools As clsFile.menuLocation
    Friend mblnCall_FromAudioMain As Boolean  'True: if call form came indirectly from audio main form
    'clsComposeMedColl
    Friend mOpt As clsMediaComposeOpt
    '------------------------------------------------------------------------------------------------------------------------
    'clsComposeMedColl.. not yet encapsulated within the module clsComposeMedColl:
    'the problem is that .. 
    '.. clsVFList must be return information back to this form 
    '.. clsMedCollList must know at least mblnDestFileIsValid to set mintInitOptFrom to eFromScratch ???
    Private mVFList As clsVFList
    Private mMediaCollList As clsMediaCollList
    ''' <summary>
    ''' Being Friend, these flags can be read and set by any code in the same assembly, so their
    ''' state is not controlled by this form alone.
    ''' </summary>
    Friend mblnChangingCboMedType As Boolean
    Friend mblnChangingCboLang As Boolean
    Friend mblnChangingCboSource As Boolean
    Friend mblnChangingLstVFile As Boolean
    Friend mblnChangingLstMediaColl As Boolean
    Friend mblnChangingTpgDestMedCollTools As Boolean
    Private mstrDestFileBase As String  'base for naming destination files without starting and ending sign 
    Friend mstrDestFileToolsTWord As String  'full name of the tools destination file for word comparison mode 
    Friend mstrDestFileToolsTSent As String  'full name of the tools destination file for sentence comparison mode 
    Private mblnDestFileIsValid As Boolean 'indicating if the destination files exist AND are valid, i.e. from which details can be read in after prompting
    'clsComposeRefItem 
    Friend mRefItem() As clsComposeRefItem      '.. array of sets source file , destination file
    ''' <summary>
    ''' Only the first mintNRefItem elements of mRefItem hold valid items and the array may be
    ''' longer, so loops must stop at this count rather than at the array bound, and adding or
    ''' removing an item must update the array and the count together.
    ''' </summary>
    Friend mintNRefItem As Integer          'valid number of elements in Items
    '. ---> Possibility to use list box / list view instead.. mintItem...
    '       --> list box seems not to work with struct.. 
#End Region

End Class
