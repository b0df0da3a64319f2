<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class uctTraining
    Inherits System.Windows.Forms.UserControl
    Implements IMediaForm

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Public ToolTip1 As System.Windows.Forms.ToolTip
    Public WithEvents cmdSuperPauseResume As System.Windows.Forms.Button
    Public WithEvents cmdSuperRight As System.Windows.Forms.Button
    Public WithEvents cmdSuperWrong As System.Windows.Forms.Button
    Public WithEvents cmdSuperLearned As System.Windows.Forms.Button
    Public WithEvents picBox As System.Windows.Forms.PictureBox
    Public WithEvents picHAPIUser As System.Windows.Forms.PictureBox
    Public WithEvents cmdReplayLarge As System.Windows.Forms.Button
    Public WithEvents cmdSolve2 As System.Windows.Forms.Button
    Friend WithEvents rtfInput As System.Windows.Forms.RichTextBox
    Friend WithEvents mnsMain As System.Windows.Forms.MenuStrip
    Friend WithEvents mmuUnit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mmuCancel As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mmuSettings As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mmuOptions As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mmuSelStyle As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mmuStyle_0 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mmuTut As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mmuTutRemove As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents rtfDisplay As System.Windows.Forms.RichTextBox
    Friend WithEvents lblImgInfoCapt_0 As System.Windows.Forms.Label
    Friend WithEvents imlInfoCapt As System.Windows.Forms.ImageList
    Friend WithEvents lblImgInfoCapt_5 As System.Windows.Forms.Label
    Friend WithEvents lblImgInfoCapt_4 As System.Windows.Forms.Label
    Friend WithEvents lblImgInfoCapt_3 As System.Windows.Forms.Label
    Friend WithEvents lblImgInfoCapt_2 As System.Windows.Forms.Label
    Friend WithEvents lblImgInfoCapt_1 As System.Windows.Forms.Label
    Friend WithEvents pnlGame As System.Windows.Forms.Panel
    Friend WithEvents picInfo As System.Windows.Forms.PictureBox
    Friend WithEvents picScreen As System.Windows.Forms.PictureBox
    Friend WithEvents mmuControl As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mmuControlSolve As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mmuControlWrong As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mmuControlRight As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mmuControlLearned As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mmuSepControl2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mmuControlSolve2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mmuControlWrong2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mmuControlRight2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mmuControlLearned2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mmuSepControlAddQ As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mmuControlAddInfoQ1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mmuControlAddInfoQ2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mmuControlAddSentQ1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mmuControlAddSentQ2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mmuControlAudioQ1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mmuControlAudioQ2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mmuSepControlAddA As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mmuControlAddInfoA1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mmuControlAddInfoA2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mmuControlAddSentA1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mmuControlAddSentA2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mmuControlAudioA1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mmuControlAudioA2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mmuSepControlRecord As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mmuControlRecord As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mmuControlReplay As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mmuControlSuperPauseResume As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mmuControlSuperWrong As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mmuControlSuperRight As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mmuControlSuperLearned As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mmuSepControlSuper As System.Windows.Forms.ToolStripSeparator

    Private Const meintForm As modForms.genuForm = modForms.genuForm.Training
    Private mblnInitializeDone As Boolean
    Friend mUctInfo As clsUctInfo
    Private Const mshoRESULT_PERFECT_MIN As Short = 100
    Private Const mshoRESULT_GOOD_MIN As Short = 80
    Private Const mshoRESULT_MEDIUM_MIN As Short = 50
    Private Const msngPARA_FACT_PIC_MC As Single = 1.0F
    Private mAct As clsAct
    Friend mVF As clsVF
    Private mUnitOpt As clsUnitOpt
    Private mAbfs As clsAbfs
    Private mGame As BreakOut.clsGame
    Private mblnGameRunning As Boolean
    Private Const mshoNO_INPUT_CODE As Short = 101
    Private mstrKEY_CHOICE As String
    Friend mRTF As New clsRTF
    Private mUnitStat As clsUnitStat
    Private mStopWatchQ As New clsStopWatch
    Private mStopWatchQA As New clsStopWatch
    Friend mGraphStateLearn As New clsGraphState
    Private mControlBlock As New clsControlBlock
    Private mHalfQU As New clsHalf(genuCT.QU)
    Private mHalfAN As New clsHalf(genuCT.AN)
    Private mHalfTR As New clsHalf(genuCT.TR)
    Private mVP(4) As clsVP
    Private mAbfForm As clsAbfForm
    Private mGraphData As clsGraphData
    Friend mFillInsOfAbf() As clsFillIns
    Private mActiveFillIn As clsFillIn
    Private mLastActiveFillIn As clsFillIn
    Private mSpecialChar As clsSpecialChar
    Private mExam As New clsExam
    Private mAbfCur As clsAbf
    Friend mToAsk As New clsToAsk
    Friend mSysGroup As New clsSysGroup
    Private mPicDrag As New clsTrainingPicDrag
    Private mFader As clsTrainingFader
    Private mSpelling As New clsSpelling
    Friend mHAPINet As clsHAPINet
    Friend mHAPIResult As clsHAPIResult
    Friend mWavFileUser As clsWavFile
    Private mWavRecording As clsWavRecording
    Private meintLastRecType As menuRecType
    Private mintAbfIndex As Integer
    Private mFillInFocusOfCT(4) As clsFillInFocus
    Private mIndex As clsIndex
    Private mstrIndexPathFile As String
    Private mSpeech As clsSpeech
    Private mTextRendererSpeak As clsTextRendererMultiLine
    Private mintLastAnswerPercentage As Integer
    Private mPause As clsPause
    Private mintExamMark As Integer
    Private meintControlsOfCT(4) As menuControls
    Private mshoPicOfCT(6) As Short
    Private meintCTOfPic(5) As modMain.genuCT
    Private mshoPicQU As Short
    Private mshoPicAN As Short
    Private mshoPicTR As Short
    Private mshoPicMC As Short
    Private mshoPicHAPIGiven As Short
    Private mshoPicHAPIUser As Short
    Private mstrSolveText As String
    Private mblnAnswerVisible As Boolean
    Private mblnMayShowTranslation As Boolean
    Private mblnTranslationVisible As Boolean
    Private mblnMayRestorePictures As Boolean
    Private mintUnSolved As Integer
    Private mintUnFated As Integer
    Private mstrTMFate As String
    Private mshoMajFate As Short
    Private mintNMmuStyle As Integer
    Private mintMMmuStyle As Integer
    Private mintCurStyleAbf As Integer
    Private mblnTrainingRunning As Boolean
    Private mdtmLastBreakDate As Date
    Private mVPLayoutArgs(4) As clsVPLayoutArgs
    Private mVPLayoutScale As New clsVPLayoutScale
    Private mCurVPLayoutScale As New clsVPLayoutScale
    Private mblnShowSpChEngaged As Boolean
    Private mintRtfTransW_Px As Integer
    Private mintRtfTransL_Px As Integer
    Private mintRtfTransT_Px As Integer
    Private mintRtfTransH_Px As Integer
    Private mblnMouseDownWasOnGap As Boolean
    Private mintMouseDownActivatedMChoice As Integer
    Private mblnFocusOnCmds As Boolean
    Private mdtmLastKeyDate As Date
    Private mdblKeyTimeSub As Double
    Private mdtmTmrExamPausedByTraz As Date
    Private mintDragPicQX_Px As Integer
    Private mintDragFormX_Px As Integer
    Private mintDragGapX_Px As Integer
    Private mintDragGapY_Px As Integer
    Private mintDragFormY_Px As Integer
    Private mintDragPicQY_Px As Integer
    Private mblnMouseInPic(5) As Boolean
    Private mblnDraggedToQ As Boolean
    Private mdtmNextSuperDate(3) As Date
    Private mshoSuperFate As Short
    Private mblnUnitCancelled As Boolean
    Private mblnSolveHAPI As Boolean
    Private mblnPerCentActive As Boolean
    Private meintExactTrainType As menuExactTrainType
    Private mintChangingVsb As Integer
    Private mintToDoIntoBox As Integer
    Private mblnToDoRSUnitNoMatch As Boolean
    Private mintSuperIndex As Integer
    Private mdtmSuperStartDate As Date
    Private mintActiveMChoice As Integer
    Private mblnPicTextClear(5) As Boolean
    Private mmuFontMap() As System.Windows.Forms.ToolStripMenuItem
    Private mmuStyle(0) As System.Windows.Forms.ToolStripMenuItem
    Private picText(5) As System.Windows.Forms.PictureBox
    Private vsbText(3) As System.Windows.Forms.VScrollBar
    Private mshoFate As Short
    Private mblnTransTask As Boolean
    Private mblnSolve2Clicked As Boolean
End Class
