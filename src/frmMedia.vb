' Declares the designer-managed half of a media form: the controls for an oscillation picture,
' play and cut buttons for the selected or unselected range, old and new audio key options, and a
' media path box with its list. It also declares the form's state: wav file, recording, audio
' queue, video, selection bounds, a set of temporary wav paths and text formatting flags. Dispose
' releases the designer component container before handing off to the base form.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports System.Runtime.InteropServices.Marshal
Imports Microsoft.DirectX.DirectSound

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Friend Class frmMedia
	Inherits System.Windows.Forms.Form

	'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overrides Sub Dispose(ByVal disposing As Boolean)
		' The container is released only on explicit disposal (disposing True) and only if the
		' designer created one, so a finalizer-driven call or a form without components skips it.
		If disposing AndAlso components IsNot Nothing Then
			components.Dispose()
		End If
		' The base call runs in every case, after the container, so the form's own resources are
		' released even when the branch above was skipped.
		MyBase.Dispose(disposing)
	End Sub

	'Wird vom Windows Form-Designer benötigt.
	Private components As System.ComponentModel.IContainer
	Public ToolTip1 As System.Windows.Forms.ToolTip
	Public WithEvents picOscillation As System.Windows.Forms.PictureBox
	Public WithEvents cmdPlaySel As System.Windows.Forms.Button
	Public WithEvents cmdCutNotSel As System.Windows.Forms.Button
	Public WithEvents cmdCutSel As System.Windows.Forms.Button
	Public WithEvents cmdPlayNotSel As System.Windows.Forms.Button
	Public WithEvents optNewAud As System.Windows.Forms.RadioButton
	Public WithEvents txtNewKeyAud As System.Windows.Forms.TextBox
	Public WithEvents txtOldKeyAud As System.Windows.Forms.TextBox
	Public WithEvents optOldAud As System.Windows.Forms.RadioButton
	Friend WithEvents txtMedPath As System.Windows.Forms.TextBox
	Friend WithEvents lstMed As System.Windows.Forms.ListBox
	Friend WithEvents pnlControls As System.Windows.Forms.Panel

	Private Const meintForm As modForms.genuForm = modForms.genuForm.Media

	Private mblnInitializeDone As Boolean
	Friend Const mstrFILE_MEDIATEMP_REC As String = "_MediaTemp_Rec.wav"
	Friend Const mstrFILE_MEDIATEMP_DECODEEXT As String = "_MediaTemp_DecodeExt.wav"
	Friend Const mstrFILE_BASE_MEDIATEMP_ As String = "_MediaTemp_"
	''' <summary>
	''' The value 1000 ms is one second.
	''' </summary>
	Private Const mintSHOW_WAV_RECORDING_MSG_ms As Integer = 1000
	Private mAct As clsAct
	Private mVF As clsVF
	Private mSelection As clsSelection
	Private mintCall_Part As Integer

	Private Const mintSTART_WIDTH_px As Integer = 1024
	Private Const mintSTART_HEIGHT_px As Integer = 768
	''' <summary>
	''' Two separate playback lead-in pauses exist: 0.5 s here and 0.2 s for the old-audio variant
	''' below.
	''' </summary>
	Private Const msngPAUSE_BEFORE_PLAYBACK_sec As Single = 0.5
	Private Const msngPAUSE_BEFORE_PLAYBACK_OLD_sec As Single = 0.2
	''' <summary>
	''' The separator is the NUL character, Chr(0), which cannot occur inside a Windows path.
	''' </summary>
	Friend Const mstrWAV_LIST_SEP As String = Chr(0)
	''' <summary>
	''' Double.MinValue marks "no selection", so a genuine bound of 0 or a negative value is still
	''' distinguishable from an empty selection.
	''' </summary>
	Private Const mdblNO_SELECTION As Double = Double.MinValue
	Private Const mintN_WAV_TEMP As Integer = 10

	Private mFilMed As clsFileListBox
	''' <summary>
	''' The two phonetic text boxes, txtPho_0 and txtPho_1.
	''' </summary>
	Private txtPho(1) As TextBox
	Private mWavFile As clsWavFile
	Private mWavRecording As clsWavRecording
	Private mAudioQueue As clsAudioQueue
	Private mVideo As clsVideo
	Private mEntryViewer As clsEntryViewer
	Private mTextRendererML As clsTextRendererMultiLine

	Private mintISelItem As Integer
	Private mintCurLang As Integer
	Private mCurVMeds As clsVMeds
	Private meintCurMT As modMain.genuMT
	Private mVMedsList As clsVMedsList

	Private mblnChangingCbo As Boolean
	Private mblnChangingCboStyle As Boolean
	Private mblnChangingCboRecordNoise As Boolean
	Private mblnChangingChkMark As Boolean
	Private mblnChangingFilMed As Boolean
	Private mblnChangingVsbNum As Boolean
	Private vblnSuppressRtfInputEnter As Boolean
	Private mblnStopRecordLoop As Boolean
	Private mblnWAVLegible As Boolean
	Private mdblOscSelMin As Double
	Private mdblOscSelMax As Double
	Private mstrLastFrame As String
	Private mstrLastMiddle As String
	''' <summary>
	''' A VB array bound is the upper index, so with mintN_WAV_TEMP = 10 this holds 11 paths,
	''' indexes 0 through 10.
	''' </summary>
	Private mstrWavTempPathFile(mintN_WAV_TEMP) As String
	Private mintCurWavTemp As Integer
	''' <summary>
	''' Upper bound 2 gives three flags, indexes 0 to 2.
	''' </summary>
	Private mblnAlign(2) As Boolean
	Private mblnBold As Boolean
	Private mblnItalic As Boolean
	Private mblnUnderline As Boolean
	Private mblnStrikeOut As Boolean
	Private mblnBullet As Boolean
	Private mshoLastRTFPho As Short
	Private Const mshoTM_PHO As Short = 4
	Private mblnPlayBackOldDone As Boolean

End Class
