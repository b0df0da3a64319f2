' Lists the WAV files of a shared folder and, when one is selected, loads it, draws its
' oscillation and pitch curve, and plays it. Selecting a file replaces mWavFile, which the paint
' handler and the three buttons all share. The pitch is computed lazily on the first paint. The
' smoothing buttons then change that pitch in place, and each invalidates the picture so the next
' paint redraws it.
#If onlyEnglish Then
Option Strict Off
#Else
Option Strict On
#End If

Public Class frmSpeakTest
    ''' <summary>
    ''' Passed to clsWavPaintArgs on every paint as the minimum duration, in seconds, of the drawn
    ''' area.
    ''' </summary>
    Private Const msngWavMinDuration_sec As Single = 2.5
    Private Const meintForm As genuForm = genuForm.SpeakTest
    Dim mblnInitializeDone As Boolean
    Dim mWavFile As clsWavFile
    Private Shared mstrWAV_PATH As String
    Private Shared mstrTEMP_FILE As String

    Public Sub New()

        ' Dieser Aufruf ist für den Windows Form-Designer erforderlich.
        InitializeComponent()

        ' Do this only after call to InitializeComponent()!!!
        clsMonoProblem.InitializeComponent2(Me)

        ' The flag is True once construction ends, so selection events raised before then are
        ' ignored.
        mblnInitializeDone = EarlyInitializeDone()
        mblnInitializeDone = True
    End Sub

    Friend Sub CallShow()
        Dim strWavFile As String
        lstWav.Items.Clear()
        Dim strWav() As String
        strWav = SecureGetFiles(mstrWAV_PATH, "*.wav")
        If Not strWav Is Nothing Then
            For Each strWavFile In strWav
                lstWav.Items.Add(FileOf(strWavFile))
            Next strWavFile
        End If
        gfrmFrame.ShowWithCmdGen(Me, genuForm.SpeakTest)
    End Sub

    Private Sub Form_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        BTFActivated(Me, genuForm.SpeakTest)
    End Sub

    Private Sub Form_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        BTFShown(Me, genuForm.SpeakTest)
        MousePointerDefault()

        gHelp.SetTopic(Me, gUser, gWinOpt, Nothing, genuVersion.V1, clsSystems.menuType.Learn)
    End Sub

    Private Sub lstWav_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstWav.SelectedIndexChanged
        If Not mblnInitializeDone Then Return
        If Not lstWav.SelectedItem Is Nothing Then
            Dim strWavFile As String
            strWavFile = ObjStr(lstWav.SelectedItem, "", "")
            If strWavFile <> "" Then
                Dim strWavPathFile As String
                strWavPathFile = PathAndFile(mstrWAV_PATH, strWavFile)
                ' Each selection creates a new clsWavFile, which drops any pitch and smoothing of
                ' the previous file; samples must be loaded before painting.
                mWavFile = New clsWavFile(strWavPathFile, False, False)
                mWavFile.LoadSamples()
                ' With immediate smoothing checked, cmdSmoothen_Click does the repaint and
                ' playback itself, so the else branch is not needed then.
                If chkSmoothenImmed.Checked Then
                    cmdSmoothen_Click(cmdSmoothen, New System.EventArgs)
                Else
                    picWav_1.Invalidate()
                    clsMedia.PlayFile(strWavPathFile, False, gOptionsOpt, -1, -1)
                End If
            End If
        End If
    End Sub

    Private Sub picWav_1_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles picWav_1.Paint
        If mWavFile Is Nothing Then
            e.Graphics.Clear(picWav_1.BackColor)
        Else
            ' The pitch is computed only when missing, so repaints after a button press show the
            ' smoothed pitch rather than a recomputed one.
            If mWavFile.mPitch Is Nothing Then
                mWavFile.CalcPitch(0.025)
            End If
            Dim oArgs As clsWavPaintArgs = New clsWavPaintArgs(CType(sender, PictureBox), True, msngWavMinDuration_sec, 0, _
                                    mWavFile, -1, -1)
            mWavFile.PaintOscillation(e.Graphics, oArgs, 1, True, True, True, True, True, -1, -1, Nothing, Nothing, Nothing, 1.0#, Nothing, Nothing, True)
            ' A new args object is built and disposed on every paint.
            oArgs.Dispose()
        End If
    End Sub

    Private Sub cmdSmoothen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSmoothen.Click
        If mWavFile Is Nothing Then Return

        ' SmoothenedPitch must fill this array with at least three values, because indices 0 to 2
        ' are read for the title.
        Dim aryBeforeMean() As Double = Nothing

        mWavFile.mPitch = mWavFile.SmoothenedPitch(False, BlnOfChk(chkPitchSmoothe), _
                            BlnOfChk(chkPitchSmoothenCurve), aryBeforeMean)
        ' The three values fill the ~1, ~2 and ~3 placeholders of the title text.
        SetFrmTitle(Me, genuForm.SpeakTest, Tx(Ty("Glättung: ~1 Hertz / ~2 Hertz / ~3 Hertz§§§§"), _
                    New String() {CultStr(aryBeforeMean(0), 0, False), CultStr(aryBeforeMean(1), 0, False), CultStr(aryBeforeMean(2), 0, False)}))
        picWav_1.Invalidate()
        clsMedia.PlayFile(mWavFile.mstrPathFile, False, gOptionsOpt, -1, -1)
    End Sub

    Private Sub cmdPitchSmoothe_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPitchSmoothe.Click
        If Not mWavFile Is Nothing AndAlso Not mWavFile.mPitch Is Nothing Then
            ' Works only after a paint has produced mPitch; the curve changes in place and the
            ' file is not replayed.
            mWavFile.mPitch.SmoothenPeaks(0.85, 8, 0.85, 8)
            picWav_1.Invalidate()
        End If
    End Sub

    Private Sub cmdPitchSmoothenCurve_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPitchSmoothenCurve.Click
        If Not mWavFile Is Nothing AndAlso Not mWavFile.mPitch Is Nothing Then
            mWavFile.mPitch.SmoothenCurve(0.7, 7, True)
            picWav_1.Invalidate()
        End If
    End Sub

End Class
