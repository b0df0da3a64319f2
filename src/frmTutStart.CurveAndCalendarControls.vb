Option Strict Off
Option Explicit On

Imports Microsoft.DirectX.DirectSound
Imports Microsoft.DirectX.AudioVideoPlayback
Imports VB = Microsoft.VisualBasic
Imports Microsoft.Win32

Partial Friend Class frmTutStart
	Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Public on a member of a Friend class still limits access to this assembly, so mixing Public
    ''' and Friend here does not widen who can reach these controls.
    ''' </summary>
    Public WithEvents lblCurvePos As System.Windows.Forms.Label
    ''' <summary>
    ''' Every field here is declared WithEvents, so a handler whose Handles clause names it is
    ''' attached whenever the field is assigned a control, and moves to the new control if the field
    ''' is reassigned.
    ''' </summary>
    Public WithEvents lblCurveAvg As System.Windows.Forms.Label
    Public WithEvents lblCurveNeg As System.Windows.Forms.Label
    Public WithEvents lblCurveEnd As System.Windows.Forms.Label
    Public WithEvents lblCurveMid As System.Windows.Forms.Label
    Public WithEvents lblCurveBegin As System.Windows.Forms.Label
    Public WithEvents lblCurve As System.Windows.Forms.Label
    Public WithEvents lblCurveInfo As System.Windows.Forms.Label
    ''' <summary>
    ''' Handles-bound handlers for picCurve, such as a Paint handler, follow a reassignment of this
    ''' field, but handlers attached with AddHandler stay on the old instance.
    ''' </summary>
    Public WithEvents picCurve As System.Windows.Forms.PictureBox
    ''' <summary>
    ''' The six intensity buttons are separate fields, not an array, so a handler shared by all of
    ''' them must list every button in its Handles clause.
    ''' </summary>
    Public WithEvents cmdIntensity_5 As System.Windows.Forms.Button
    Public WithEvents cmdIntensity_4 As System.Windows.Forms.Button
    Public WithEvents cmdIntensity_3 As System.Windows.Forms.Button
    Public WithEvents cmdIntensity_2 As System.Windows.Forms.Button
    Public WithEvents cmdIntensity_1 As System.Windows.Forms.Button
    ''' <summary>
    ''' The buttons are declared from 5 down to 0, but declaration order sets neither tab order nor
    ''' layout; TabIndex and position properties decide those.
    ''' </summary>
    Public WithEvents cmdIntensity_0 As System.Windows.Forms.Button
    Public WithEvents lblCalendar As System.Windows.Forms.Label
    Public WithEvents lblDateInfo As System.Windows.Forms.Label
    ''' <summary>
    ''' A plain TextBox gives its date as an unchecked string, so code reading it as a date must
    ''' handle empty or unparsable text.
    ''' </summary>
    Public WithEvents txtEndDate As System.Windows.Forms.TextBox
    ''' <summary>
    ''' These buttons close the form with a result only if the form's AcceptButton or CancelButton,
    ''' or their own DialogResult, is set.
    ''' </summary>
    Public WithEvents cmdOK As System.Windows.Forms.Button
    Public WithEvents cmdCancel As System.Windows.Forms.Button
    Public WithEvents lblRemainingLearnDaysCapt As System.Windows.Forms.Label
    Public WithEvents cmdRandomTrait As System.Windows.Forms.Button
    ''' <summary>
    ''' RadioButtons sharing a container exclude each other automatically, so checking this one
    ''' clears the others in that container.
    ''' </summary>
    Public WithEvents optSelectionNew As System.Windows.Forms.RadioButton
    Public WithEvents cmdAddToSelection As System.Windows.Forms.Button
    Public WithEvents cmdNewSelection As System.Windows.Forms.Button
    Public WithEvents lblSelectionWarning As System.Windows.Forms.Label
    Public WithEvents cmdChangeModel As System.Windows.Forms.Button
    Public WithEvents lblModel As System.Windows.Forms.Label
    ''' <summary>
    ''' With Option Strict Off, assigning this Text to a numeric variable compiles and converts at
    ''' run time, throwing InvalidCastException on non-numeric text; nothing in these types keeps
    ''' the minimum at or below the maximum.
    ''' </summary>
    Public WithEvents txtNewVocsPerDayMax As System.Windows.Forms.TextBox
    Public WithEvents lblRepetition As System.Windows.Forms.Label
    Public WithEvents lblMoveDown As System.Windows.Forms.Label
    Public WithEvents txtMoveDown As System.Windows.Forms.TextBox
    Public WithEvents cmdMoveDown As System.Windows.Forms.Button
    Public WithEvents lblMoveUp As System.Windows.Forms.Label
    Public WithEvents txtMoveUp As System.Windows.Forms.TextBox
    Public WithEvents cmdMoveUp As System.Windows.Forms.Button
    Public WithEvents lblNewVocsPerDayCapt As System.Windows.Forms.Label
    Public WithEvents txtNewVocsPerDayMin As System.Windows.Forms.TextBox
    Public WithEvents lblNewVocsPerDayTo As System.Windows.Forms.Label
    Public WithEvents lblEstimatedNewVocsCapt As System.Windows.Forms.Label
    Public WithEvents lblEstimatedVocSumCapt As System.Windows.Forms.Label
    Public WithEvents lblEstimatedRepeatVocsCapt As System.Windows.Forms.Label
    Public WithEvents lblEstimatedVocSumUnit As System.Windows.Forms.Label
    Public WithEvents lblEstimatedNewVocsUnit As System.Windows.Forms.Label
    Public WithEvents lblEstimatedRepeatVocsUnit As System.Windows.Forms.Label
    Public WithEvents lblRemainingLearnDaysUnit As System.Windows.Forms.Label
End Class
