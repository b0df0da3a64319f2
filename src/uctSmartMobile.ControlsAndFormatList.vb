' Holds the field declarations for a user control's editing surface: labels, text boxes, one combo
' box and one button covering picture size, content, timing, video frame rate, audio, layout and
' video duration. It also holds one shared list of image format names. All controls are public
' fields, so other code can read and set their values directly.
Imports Vokabeltrainer.Undo
Imports System.io


Partial Friend Class uctSmartMobile
    Inherits System.Windows.Forms.UserControl

#Region "Auto-generierte Komponente von Windows Form-Designer"
    ''' <summary>
    ''' Each control is declared WithEvents, so any method whose Handles clause names one of these
    ''' fields receives that control's events. Assigning a new control to a field moves those
    ''' handlers to the new instance.
    ''' </summary>
    Public WithEvents lblSimplePicSizeCapt As System.Windows.Forms.Label
    Public WithEvents txtSimplePicSizeY As System.Windows.Forms.TextBox
    Public WithEvents txtSimplePicSizeX As System.Windows.Forms.TextBox
    Public WithEvents lblSimplePicSizeTimes As System.Windows.Forms.Label
    Public WithEvents lblContTitle As System.Windows.Forms.Label
    Public WithEvents cboContMaster As System.Windows.Forms.ComboBox
    Public WithEvents lblContMaster As System.Windows.Forms.Label
    Public WithEvents lblPicLayout As System.Windows.Forms.Label
    Public WithEvents lblAddDurationPerChar_2 As System.Windows.Forms.Label
    Public WithEvents lblAddDurationPerChar_1 As System.Windows.Forms.Label
    Public WithEvents lblAddDurationPerCharUnit_2 As System.Windows.Forms.Label
    ''' <summary>
    ''' The suffixes _1 and _2 pair each per-character text box with the caption and unit label that
    ''' share its suffix.
    ''' </summary>
    Public WithEvents txtAddDurationPerChar_2 As System.Windows.Forms.TextBox
    Public WithEvents lblAddDurationPerCharUnit_1 As System.Windows.Forms.Label
    Public WithEvents txtAddDurationPerChar_1 As System.Windows.Forms.TextBox
    Public WithEvents lblDurationUnitPause As System.Windows.Forms.Label
    Public WithEvents txtDurationPause As System.Windows.Forms.TextBox
    Public WithEvents lblDurationUnit_4 As System.Windows.Forms.Label
    ''' <summary>
    ''' Durations are numbered 1 to 4, and each text box has a unit label with the same number. The
    ''' pause duration has its own text box and unit label outside that numbering.
    ''' </summary>
    Public WithEvents txtDuration_4 As System.Windows.Forms.TextBox
    Public WithEvents lblDurationUnit_3 As System.Windows.Forms.Label
    Public WithEvents txtDuration_3 As System.Windows.Forms.TextBox
    Public WithEvents lblDurationUnit_2 As System.Windows.Forms.Label
    Public WithEvents txtDuration_2 As System.Windows.Forms.TextBox
    Public WithEvents lblDurationUnit_1 As System.Windows.Forms.Label
    Public WithEvents txtDuration_1 As System.Windows.Forms.TextBox
    Public WithEvents lblTimingTitle As System.Windows.Forms.Label
    Public WithEvents lblDurationCapt_4 As System.Windows.Forms.Label
    Public WithEvents lblDurationCapt_3 As System.Windows.Forms.Label
    Public WithEvents lblDurationCapt_2 As System.Windows.Forms.Label
    Public WithEvents lblDurationCapt_1 As System.Windows.Forms.Label
    Public WithEvents Label3 As System.Windows.Forms.Label
    Public WithEvents lblVideoFrameRateCapt As System.Windows.Forms.Label
    Public WithEvents lblVideoFrameRateUnit As System.Windows.Forms.Label
    Public WithEvents txtVideoFrameRate As System.Windows.Forms.TextBox
    Public WithEvents lblAudioTitle_1 As System.Windows.Forms.Label
    Public WithEvents lblAudioTitle_2 As System.Windows.Forms.Label
    Public WithEvents lblAudioFormat As System.Windows.Forms.Label
    Public WithEvents lblLayoutTitle As System.Windows.Forms.Label
    Public WithEvents lblSplitVideos As System.Windows.Forms.Label
    Public WithEvents lblVideoDuration As System.Windows.Forms.Label
    Public WithEvents lblVideoDurationUnit As System.Windows.Forms.Label
    Public WithEvents lblBackgroundMusicVolumeUnit As System.Windows.Forms.Label
    Public WithEvents cmdPathVID As System.Windows.Forms.Button
#End Region

#Region "Declarations"
    ''' <summary>
    ''' Because the field is Shared, every instance of the control uses this one array, and it is
    ''' initialised once per application domain. Its elements are not read-only, so changing an
    ''' entry changes it for all instances.
    ''' </summary>
    Friend Shared mstrFORMAT() As String = {"PNG", "JPG", "GIF", "TIF", "EMF", "WMF", "BMP"}
#End Region

End Class
