<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class frmMediaEdit
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Holds the designer-created components that need disposal; it may be Nothing, which Dispose
    ''' allows for.
    ''' </summary>
    Private components As System.ComponentModel.IContainer

    Friend WithEvents cmdSelectionSetBookOff As System.Windows.Forms.Button
    Friend WithEvents cmdSelectionSetBookOn As System.Windows.Forms.Button
    Friend WithEvents cmdSelectionSetDeleted As System.Windows.Forms.Button
    Friend WithEvents tabMediaEdit As System.Windows.Forms.TabControl
    Friend WithEvents tpgList As System.Windows.Forms.TabPage
    Friend WithEvents tpgSettings As System.Windows.Forms.TabPage
    Friend WithEvents chkNormalizeWAV As System.Windows.Forms.CheckBox
    Friend WithEvents cmdWavClickRemove As System.Windows.Forms.Button
    Friend WithEvents cmdCalcClickOverview As System.Windows.Forms.Button

    ' Dieses Formular soll diese Fenster verwalten:
    Private Const meintForm As modForms.genuForm = modForms.genuForm.MediaEdit

    ' Das Formular ist initialisiert.
    Private mblnInitializeDone As Boolean

    ' Events dürfen ausgelöst werden.
    Private mblnAllowEvents As Boolean

    ' Anfängliche Breite ud Höhe in Pixel.
    Private Const mintSTART_WIDTH_px As Integer = 1024
    ''' <summary>
    ''' The window opens at 1024 by 768 pixels.
    ''' </summary>
    Private Const mintSTART_HEIGHT_px As Integer = 768

    ' Spaltenbreite für das Listenfeld in Pixel:
    Private Const mintCOL_WIDTH_DATE_PX As Integer = 80
    ''' <summary>
    ''' The date, status, bookmark and blank columns get fixed widths, for example 80 + 80 + 40 + 20
    ''' = 220 pixels together.
    ''' </summary>
    Private Const mintCOL_WIDTH_STATUS_PX As Integer = 80
    Private Const mintCOL_WIDTH_BOOKMARK_PX As Integer = 40
    Private Const mintCOL_WIDTH_BLANK_PX As Integer = 20

    ' X und Leerzeichen für an- und abgehakten Lesezeichen-Status in der Listenansicht.
    Private Const mstrBOOKMARK_ON As String = "x"
    Private Const mstrBOOKMARK_OFF As String = " "

    ' Abkürzungen für die verschiedenen Status-Modi in der Liste.
    Private mstrSTATUS_CUT As String
    Private mstrSTATUS_DELETED As String
    Private mstrSTATUS_CORRECTED As String

    ' Klasse zum Abspielen von Mediendateien.
    Private Shared mVideo As clsVideo

    ' local standard values

    ' flag: use LS phonetical (otherwise Lautschrift) for displaying and editing phonetics?
    Private mblnUseLSPhonetic As Boolean

    ' module level object variables

    ' Liste der Medienaufnahmen.
    Private mMediaCollList As clsMediaCollList

    ' flags for display of Media Collection
    Private mblnDisplayMediaColl() As Boolean
    ' flags for changing selection status of Media Collections in Media Collections list
    Private mblnMediaCollChanged() As Boolean

    ' List of media collections.
    Private mMediaColl() As clsMediaColl
    ''' <summary>
    ''' The array and its count are declared separately; code that changes one must update the
    ''' other.
    ''' </summary>
    Private mintNMediaColl As Integer

    ' MediaEditItems of current Media Collection.
    Private mItem() As clsMediaEditItem
    ''' <summary>
    ''' mItem holds every item; mDisplayItem holds only those left after filtering and sorting, so
    ''' their counts can differ.
    ''' </summary>
    Private mintNItem As Integer
    ' MediaEditItems that are actually displayed (filtered and sorted items)
    Private mDisplayItem() As clsMediaEditItem
    Private mintNDisplayItem As Integer

    Private mCompareInfo As clsCompareInfo


    ' Media type of the current Media Item.
    Private meintCurMT As modMain.genuMT

    ' Phonetical form of entry or original spelling for PF or Media Transcription item.

    ' Audio RMS value of WAV file. Value is kept in class-level variable to actualize 
    ' audio RMS value only if user edits text, otherwise save time and calculate audio RMS values 
    ' only if missed or values made invalid (media file edited, altered etc.)
    Private mdblCurAudioRMS As Double

    ' Image of current Media Transcription if present.
    Private mimgCurImage As System.Drawing.Image

    ' number of MediaEdit items already processed in, e.g., calculating audio RMS 
    Private mintNItemChanged As Integer

    ' in a search, the coded position of the last item which the user selected
    ' information stored here in order to restore position after returning,
    ' e.g., from a rename or recalculation
    Private mintLstItemAtTxtSearchEnter As Integer

    ''' <summary>
    ''' The count of three matches the three sort boxes cboSort_1 to cboSort_3 declared above;
    ''' change both together when a sort level is added or removed.
    ''' </summary>
    Friend Const mintN_CBO_SORT As Integer = 3

    ' file path for wave file
    Private mstrPath As String

    ' flags: changes in combo and listbox text change events are only allowed if user changes text,
    ' not if program changes text by inserting default texts etc.
    Friend mblnChangingCboLang As Boolean
    ''' <summary>
    ''' These flags are Friend rather than Private, so code elsewhere in the assembly can set them
    ''' as well as this form.
    ''' </summary>
    Friend mblnChangingCboMedType As Boolean
    Friend mblnChangingLst As Boolean
    Friend mblnChangingCbo As Boolean

    ' flag: general flag, needed by all item info controls. Is this text change
    ' made while program is changing for display (True) or by user (False)
    Private mblnChangingItemInfo As Boolean

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The base Dispose sits in Finally so the form's own handle and controls are still
        ' released when disposing the component container throws.
        Try
            If disposing Then
                ' The components container may be Nothing, so it is tested before it is disposed.
                If Not (components Is Nothing) Then
                    components.Dispose()
                End If
            End If
        Finally
            ' This runs for both values of disposing, while the container above is disposed only
            ' when disposing is True.
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
