Option Strict On
Option Explicit On
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class frmOptions
	Inherits System.Windows.Forms.Form
	
	''' <summary>
	''' Holds components owned by the form; as a reference field it starts as Nothing.
	''' </summary>
	Private components As System.ComponentModel.IContainer
	Public ToolTip1 As System.Windows.Forms.ToolTip
	
	''' <summary>
	''' A fixed value from the modForms.genuForm enumeration that marks this form as the Options
	''' form; being Const, it cannot change at run time.
	''' </summary>
	Private Const meintForm As modForms.genuForm = modForms.genuForm.Options
	''' <summary>
	''' Starts as False, like every Boolean field, until code in the class sets it.
	''' </summary>
	Private mblnInitializeDone As Boolean
	
	''' <summary>
	''' These Friend fields can be read or replaced by any code in the same assembly, and each
	''' starts as Nothing. Most are clsTxtNum, while the six expansion limits and the input font
	''' size use clsTxtFontSize.
	''' </summary>
	Friend mTxtAutoSaveUnitMin As clsTxtNum
    Friend mTxtBoxAnimLen As clsTxtNum
    Friend mTxtBreakMin As clsTxtNum
    Friend mTxtBreakSec As clsTxtNum
    Friend mTxtDeskSizeXAbf As clsTxtNum
    Friend mTxtDeskSizeXCon As clsTxtNum
    Friend mTxtDeskSizeXGap As clsTxtNum
    Friend mTxtDeskSizeYAbf As clsTxtNum
    Friend mTxtDeskSizeYCon As clsTxtNum
    Friend mTxtDeskSizeYGap As clsTxtNum
    Friend mTxtExpMinAbf As clsTxtFontSize
    Friend mTxtExpMinCon As clsTxtFontSize
    Friend mTxtExpMinGap As clsTxtFontSize
    Friend mTxtExpMaxAbf As clsTxtFontSize
    Friend mTxtExpMaxCon As clsTxtFontSize
    Friend mTxtExpMaxGap As clsTxtFontSize
    Friend mTxtFrmMedShowSize As clsTxtNum
    Friend mTxtHAPIGarbageAbf As clsTxtNum
    Friend mTxtHAPIGarbageConn As clsTxtNum
    Friend mTxtHAPILimitAbf As clsTxtNum
    Friend mTxtHAPILimitConn As clsTxtNum
    Friend mTxtMCSizeH As clsTxtNum
    Friend mTxtSpeakHAPISize As clsTxtNum
    Friend mTxtMCSizeV As clsTxtNum
    Friend mTxtPlayAudioDelay As clsTxtNum
    Friend mTxtPlayAudioDelayClick As clsTxtNum
    Friend mTxtPlayAudioDelayBetween As clsTxtNum
    Friend mTxtNoise As clsTxtNum
    Friend mTxtGateCloseWidth As clsTxtNum
    Friend mTxtRateLimit As clsTxtNum
    Friend mTxtRtfInputFontSize As clsTxtFontSize
    Friend mTxtSlowScrollTime As clsTxtNum
    Friend mTxtSpellMisMax As clsTxtNum
    Friend mTxtSpellMisMin As clsTxtNum
    Friend mTxtSysChangeGoal As clsTxtNum
    Friend mTxtTrazKeyLock As clsTxtNum
    Friend mTxtTrazGameSleep As clsTxtNum
    Friend mTxtMusicVolumeTrain As clsTxtNum
    Friend mTxtMusicVolumeHAPI As clsTxtNum
    Friend mTxtMusicVolumeBreak As clsTxtNum
    Friend mTxtMusicVolumeSession As clsTxtNum
	''' <summary>
	''' Any code in the assembly can set this Friend field; as a Date, it starts at Date.MinValue,
	''' not Nothing.
	''' </summary>
	Friend mdtmNoiseRecorded As Date
	
	''' <summary>
	''' Only this class can reach this field, and it also starts at Date.MinValue.
	''' </summary>
	Private mdtmHapiTestStart As Date
	''' <summary>
	''' Dim at class level declares a Private field; as an Integer, it starts at zero.
	''' </summary>
	Dim mintChanging As Integer
End Class
