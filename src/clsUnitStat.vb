''' <summary>
''' Keeps six numbered slots of status labels on a panel and shows chosen statistics in them. Each
''' slot is a value label, an image caption, a text caption and a horizontal and a vertical line
''' label. InitAddLabels registers the slots in order. After Reset, the Add* calls give statistics
''' the slots 1 to 5 in call order, and Show fills and reveals the assigned slots. On each timer
''' tick, ExamTimer writes the remaining time and a speed figure into the time and speed slots. It
''' uses a time-copy index to clear the time label once the exam has stopped.
''' </summary>
Friend Class clsUnitStat

  ''' <summary>
  ''' Show and Positions suspend and resume this panel's layout around their changes to the labels.
  ''' </summary>
  Private mpanInfo As Panel

  ''' <summary>
  ''' The parallel arrays are indexed by slot 0 to 5. Show, Positions and InitializeLinColor walk
  ''' all six slots, so every slot should be registered before they run.
  ''' </summary>
  Private mlblInfo(5) As Label
  Private mlblImgInfoCapt(5) As Label
  Private mlblInfoCapt(5) As Label
  Private mlblLinInfoHor(5) As Label
  Private mlblLinInfoVert(5) As Label
  ''' <summary>
  ''' Set per slot by ShowLabel during Show, then copied into the Visible property of the slot's
  ''' labels.
  ''' </summary>
  Private mblnVisible(5) As Boolean

  ''' <summary>
  ''' Last slot handed out by the Add* calls. Reset sets it to 0 and it never rises above 5.
  ''' </summary>
  Private mshoILbl As Short
  ''' <summary>
  ''' Index of the last registered slot. A value of -1 means none, so the first InitAddLabels fills
  ''' slot 0.
  ''' </summary>
  Private mshoNLbl As Short
  ''' <summary>
  ''' Each mshoLi field holds a statistic's slot. A value of 0 means the statistic is not shown, and
  ''' the Has* properties test exactly that.
  ''' </summary>
  Private mshoLiTime As Short
  Private mshoLiProgress As Short
  Private mshoLiPoints As Short
  Private mshoLiPerCent As Short
  Private mshoLiSpeed As Short
  Private mshoLiMark As Short
  ''' <summary>
  ''' Slot of the time label after an exam has timed out. Reset leaves it unchanged; only
  ''' TimeCopySet and TimeCopyClear change it.
  ''' </summary>
  Private mshoLiTimeCopy As Short

  ''' <summary>
  ''' These keys are written to ImageKey of the image caption label, which picks the image from that
  ''' label's image list.
  ''' </summary>
  Private Const mstrIMAGE_KEY_INFO_PROGRESS As String = "Progress.bmp"
  Private Const mstrIMAGE_KEY_INFO_POINTS As String = "Points.bmp"
  Private Const mstrIMAGE_KEY_INFO_PERCENT As String = "PerCent.bmp"
  Private Const mstrIMAGE_KEY_INFO_TIME As String = "Time.bmp"
  Private Const mstrIMAGE_KEY_INFO_SPEED As String = "Speed.bmp"
  Private Const mstrIMAGE_KEY_INFO_MARK As String = "Mark.bmp"

  Friend Sub New(ByVal panInfo As Panel)

    mpanInfo = panInfo
    ' Starting at -1 makes the first registered set of labels land in slot 0.
    mshoNLbl = -1

  End Sub

  ''' <summary>
  ''' Calls beyond the sixth are ignored. For example, a seventh call raises the counter to 6, which
  ''' fails the test, so nothing is stored.
  ''' </summary>
  Friend Sub InitAddLabels(ByVal lblInfo As Label,
                           ByVal lblImgInfoCapt As Label,
                           ByVal lblInfoCapt As Label,
                           ByVal lblLinInfoHor As Label,
                           ByVal lblLinInfoVert As Label)

    '~~~~~~~~~~~~~~~~
    mshoNLbl += 1S
    '~~~~~~~~~~~~~~~~
    If mshoNLbl <= 5S Then
      Me.mlblInfo(mshoNLbl) = lblInfo
      Me.mlblImgInfoCapt(mshoNLbl) = lblImgInfoCapt
      Me.mlblInfoCapt(mshoNLbl) = lblInfoCapt
      Me.mlblLinInfoHor(mshoNLbl) = lblLinInfoHor
      Me.mlblLinInfoVert(mshoNLbl) = lblLinInfoVert
    End If

  End Sub

  ''' <summary>
  ''' Unassigns every statistic so that the next Add* call starts again at slot 1. Registered labels
  ''' and the time copy are kept.
  ''' </summary>
  Friend Sub Reset()

    mshoLiProgress = 0S
    mshoLiSpeed = 0S
    mshoLiTime = 0S
    mshoLiPoints = 0S
    mshoLiPerCent = 0S
    mshoLiMark = 0S
    mshoILbl = 0S

  End Sub

  ''' <summary>
  ''' Also drops the registered value and caption labels and returns the counter to -1, so
  ''' registration restarts at slot 0.
  ''' </summary>
  Friend Sub Clear()

    Call Reset()
    mshoNLbl = -1S
    For intI As Integer = 0 To 5
      Me.mlblInfo(intI) = Nothing
      Me.mlblImgInfoCapt(intI) = Nothing
      Me.mlblInfoCapt(intI) = Nothing
    Next intI

  End Sub

  ''' <summary>
  ''' Each Add* call takes the next free slot, so call order is display order. For example, Reset,
  ''' AddProgress, AddTime puts progress in slot 1 and time in slot 2. Once five are taken, further
  ''' calls are ignored.
  ''' </summary>
  Friend Sub AddTime()

    If mshoILbl < 5S Then
      mshoILbl += 1S
      mshoLiTime = mshoILbl
    End If

  End Sub

  Friend Sub AddProgress()

    If mshoILbl < 5S Then
      mshoILbl += 1S
      mshoLiProgress = mshoILbl
    End If

  End Sub

  Friend Sub AddPoints()

    If mshoILbl < 5S Then
      mshoILbl += 1S
      mshoLiPoints = mshoILbl
    End If

  End Sub

  Friend Sub AddPerCent()

    If mshoILbl < 5S Then
      mshoILbl += 1S
      mshoLiPerCent = mshoILbl
    End If

  End Sub

  Friend Sub AddSpeed()

    If mshoILbl < 5S Then
      mshoILbl += 1S
      mshoLiSpeed = mshoILbl
    End If

  End Sub

  Friend Sub AddMark()

    If mshoILbl < 5S Then
      mshoILbl += 1S
      mshoLiMark = mshoILbl
    End If

  End Sub

  ''' <summary>
  ''' Blanks every slot, lets ShowLabel caption the assigned slots, then sets visibility. Any
  ''' exception is swallowed, and Finally always resumes the layout.
  ''' </summary>
  Friend Sub Show(ByVal vToolTip As ToolTip,
                  ByVal vstrProgress As String,
                  ByVal vstrPoints As String,
                  ByVal vstrPerCent As String,
                  ByVal vstrTime As String,
                  ByVal vstrSpeed As String,
                  ByVal vstrMark As String,
                  ByVal vOptionsOpt As clsOptionsOpt)

    Dim strErrSource As String = ""
    Dim strErrCode As String = ""

    Try

      '~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~
      For intI As Int16 = 0S To 5S
        ' Clearing the text keeps values from a previous assignment out of slots that are now
        ' unused.
        mblnVisible(intI) = False
        mlblInfo(intI).Text = ""
      Next intI
      '~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~

      '~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~
      mpanInfo.SuspendLayout()
      '~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~

      ShowLabel(vToolTip, mshoLiProgress, mstrIMAGE_KEY_INFO_PROGRESS, vstrProgress)
      ShowLabel(vToolTip, mshoLiPoints, mstrIMAGE_KEY_INFO_POINTS, vstrPoints)
      ShowLabel(vToolTip, mshoLiPerCent, mstrIMAGE_KEY_INFO_PERCENT, vstrPerCent)
      ShowLabel(vToolTip, mshoLiTime, mstrIMAGE_KEY_INFO_TIME, vstrTime)
      ShowLabel(vToolTip, mshoLiSpeed, mstrIMAGE_KEY_INFO_SPEED, vstrSpeed)
      ShowLabel(vToolTip, mshoLiMark, mstrIMAGE_KEY_INFO_MARK, vstrMark)


      '~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~
      For intI As Int16 = 0S To 5S
        ' A visible slot shows the image caption when the symbols option is set and the text
        ' caption otherwise, never both.
        mlblImgInfoCapt(intI).Visible = mblnVisible(intI) And vOptionsOpt.mblnInfoSymbols
        mlblInfoCapt(intI).Visible = mblnVisible(intI) And Not vOptionsOpt.mblnInfoSymbols
        mlblInfo(intI).Visible = mblnVisible(intI)
        mlblLinInfoHor(intI).Visible = mblnVisible(intI)
        mlblLinInfoVert(intI).Visible = mblnVisible(intI)
      Next intI
      '~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~

    Catch ex As Exception

    Finally
      '~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~
      mpanInfo.ResumeLayout()
      '~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~
    End Try

  End Sub

  ''' <summary>
  ''' Writes only when the mark slot is assigned. The text is CultStr of the value plus a percent
  ''' sign, and Refresh paints it at once.
  ''' </summary>
  Friend Sub ShowMark(ByVal vintMark As Integer)

    With lblMark
      If Me.HasMark Then
        .ForeColor = gColors(clsColors.menuType.SystemControlText)
        .Text = CultStr(vintMark) & "%"
        .Refresh()
      End If
    End With

  End Sub

  ''' <summary>
  ''' Writes only when the points slot is assigned, and refreshes so the number appears at once.
  ''' </summary>
  Friend Sub ShowPoints(ByVal vintNPoints As Integer)

    With lblPoints
      If Me.HasPoints Then
        .ForeColor = gColors(clsColors.menuType.SystemControlText)
        .Text = CultStr(vintNPoints, True)
        .Refresh()
      End If
    End With

  End Sub

  ''' <summary>Private labelling function for subroutine Show</summary>
  ''' <param name="vshoILi">
  ''' Sequential Index Label information
  ''' </param>
  ''' <param name="vstrImageKey">
  ''' Parameter vstrImageKey is of type string => image from defined image array
  ''' </param>
  ''' <param name="vstrCaption">
  ''' Parameter vstrCaption is of type string => caption of information in Tooltips and Labels
  ''' </param>
  Private Sub ShowLabel(ByVal vToolTip As ToolTip,
                        ByVal vshoILi As Short,
                        ByVal vstrImageKey As String,
                        ByVal vstrCaption As String)

    '~~~~~~~~~~~~~~~~~~~~~~
    If vshoILi > 0S Then
      '~~~~~~~~~~~~~~~~~~~~~~

      '~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~
      mlblImgInfoCapt(vshoILi).ImageKey = vstrImageKey
      ' This runs only for an assigned slot. The caption becomes the tooltip of both the image
      ' caption and the value label, and the text caption gets a colon, e.g. "Time" becomes
      ' "Time:".
      vToolTip.SetToolTip(Me.mlblImgInfoCapt(vshoILi), vstrCaption)
      mlblInfoCapt(vshoILi).Text = vstrCaption & ":"
      vToolTip.SetToolTip(Me.mlblInfo(vshoILi), vstrCaption)
      '~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~

      '~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~
      mblnVisible(vshoILi) = True
      '~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~

    End If

  End Sub

  ''' <summary>
  ''' Each Has* property is true when its statistic holds a slot above 0.
  ''' </summary>
  Friend ReadOnly Property HasTime() As Boolean
    Get
      HasTime = mshoLiTime > 0S
    End Get
  End Property

  Friend ReadOnly Property HasProgress() As Boolean
    Get
      HasProgress = mshoLiProgress > 0S
    End Get
  End Property

  Friend ReadOnly Property HasPoints() As Boolean
    Get
      HasPoints = mshoLiPoints > 0S
    End Get
  End Property

  Friend ReadOnly Property HasPerCent() As Boolean
    Get
      HasPerCent = mshoLiPerCent > 0S
    End Get
  End Property

  Friend ReadOnly Property HasSpeed() As Boolean
    Get
      HasSpeed = mshoLiSpeed > 0S
    End Get
  End Property

  Friend ReadOnly Property HasMark() As Boolean
    Get
      HasMark = mshoLiMark > 0S
    End Get
  End Property

  ''' <summary>
  ''' True only between TimeCopySet and TimeCopyClear, and only if the time statistic had a slot
  ''' when the copy was taken.
  ''' </summary>
  Friend ReadOnly Property HasTimeCopy() As Boolean
    Get
      HasTimeCopy = mshoLiTimeCopy > 0S
    End Get
  End Property

  ''' <summary>
  ''' The lbl* properties return the value label of the statistic's slot. An unassigned statistic
  ''' yields slot 0's label, so callers test Has* first, as ShowMark does.
  ''' </summary>
  Friend ReadOnly Property lblTime() As Label
    Get
      lblTime = mlblInfo(mshoLiTime)
    End Get
  End Property

  Friend ReadOnly Property lblTimeCopy() As Label
    Get
      lblTimeCopy = mlblInfo(mshoLiTimeCopy)
    End Get
  End Property

  Friend ReadOnly Property lblProgress() As Label
    Get
      lblProgress = mlblInfo(mshoLiProgress)
    End Get
  End Property

  Friend ReadOnly Property lblPoints() As Label
    Get
      lblPoints = mlblInfo(mshoLiPoints)
    End Get
  End Property

  Friend ReadOnly Property lblPerCent() As Label
    Get
      lblPerCent = mlblInfo(mshoLiPerCent)
    End Get
  End Property

  Friend ReadOnly Property lblSpeed() As Label
    Get
      lblSpeed = mlblInfo(mshoLiSpeed)
    End Get
  End Property

  Friend ReadOnly Property lblMark() As Label
    Get
      lblMark = mlblInfo(mshoLiMark)
    End Get
  End Property

  ''' <summary>
  ''' Called on each running tick so the time label is no longer treated as a stopped copy.
  ''' </summary>
  Friend Sub TimeCopyClear()

    mshoLiTimeCopy = 0S

  End Sub

  ''' <summary>
  ''' Remembers the time slot when the exam runs out, so a later non-running tick can reset that
  ''' label.
  ''' </summary>
  Friend Sub TimeCopySet()

    mshoLiTimeCopy = mshoLiTime

  End Sub

  ''' <summary>
  ''' Puts the caption that ShowLabel stored on the percent image label back onto the percent value
  ''' label as its tooltip.
  ''' </summary>
  Friend Sub ResetPerCentToolTip(ByVal vToolTip As ToolTip)

    If mshoLiPerCent > 0S Then
      vToolTip.SetToolTip(mlblInfo(mshoLiPerCent), vToolTip.GetToolTip(mlblImgInfoCapt(mshoLiPerCent)))
    End If

  End Sub

  ''' <summary>
  ''' Set position of info label
  ''' </summary>
  ''' <param name="vintInfoWidth_Px">
  ''' Parameter vintInfoWidth_Px is of type Integer => width of information panel
  ''' </param>
  ''' <remarks></remarks>
  Friend Sub Positions(ByVal vintInfoWidth_Px As Integer,
                       ByVal vcolBackColor As Color)

    ' Right-aligns each value label Pix(16) from the panel width. It sizes the horizontal line to
    ' the width less Pix(9) and Pix(8), with the 1-pixel vertical line at its right end. If Pix(n)
    ' yields n, width 200 and a value label 50 wide give Left 134 and a line width of 183.
    Try

      '~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~
      Me.mpanInfo.SuspendLayout()
      '~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~

      '~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~
      For intI As Int16 = 0S To 5S

        ' Image captions stay hidden until the next Show decides their visibility.
        Me.mlblImgInfoCapt(intI).Visible = False
        Me.mlblImgInfoCapt(intI).BackColor = vcolBackColor

        Me.mlblInfo(intI).Left = vintInfoWidth_Px _
                                 - modCommonControl.Pix(16) _
                                 - Me.mlblInfo(intI).Width
        Me.mlblLinInfoHor(intI).Width = vintInfoWidth_Px _
                                        - modCommonControl.Pix(9) _
                                        - modCommonControl.Pix(8)

        ' The horizontal width must be set first, because Right depends on it.
        Me.mlblLinInfoVert(intI).Left = Me.mlblLinInfoHor(intI).Right
        Me.mlblLinInfoVert(intI).Width = modCommonControl.Pix(1)

        Me.mlblInfoCapt(intI).BackColor = vcolBackColor

      Next intI
      '~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~

    Catch ex As Exception

    Finally
      '~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~
      mpanInfo.ResumeLayout()
      '~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~
    End Try


  End Sub

  ''' <summary>
  ''' unit stat timer tick time execute function used in exam mode
  ''' </summary>
  ''' <returns>
  ''' Boolean
  ''' </returns>
  ''' <remarks>
  ''' </remarks>
  Friend Function ExamTimer(ByVal vAbfs As clsAbfs,
                            ByVal vUnitOpt As clsUnitOpt,
                            ByVal vOptionsOpt As clsOptionsOpt,
                            ByVal tmr As System.Windows.Forms.Timer,
                            ByVal vSysGroup As clsSysGroup) As Boolean

    '~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~
    ExamTimer = False
    '~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~

    Dim intH As Integer
    Dim intM As Integer
    Dim intS As Integer
    Dim strTime As String
    Dim intRest_sec As Integer
    Dim intRestQ As Integer
    Dim abf As clsAbf
    Dim intI As Integer
    Dim intElapsed_sec As Integer

    ' The function returns True only when a non-Super exam runs out and IsExam holds. Every other
    ' path, including a swallowed exception, returns False.
    Try

      '~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~
      If Not vUnitOpt.mblnExamRunning And vUnitOpt.meintTrainType <> genuTT.Super Then
        '~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~

        With tmr
          ' The exam has ended, so the timer stops and any stopped time label is reset.
          .Enabled = False
        End With

        If Me.HasTimeCopy Then
          With Me.lblTimeCopy
            ' Blank for a non-View exam and "0:00:00" otherwise.
            .Text = IIfStr(vUnitOpt.IsExam And vUnitOpt.meintTrainType <> genuTT.View, "", "0:00:00")
            .TextAlign = ContentAlignment.TopRight
            .BackColor = gColors(clsColors.menuType.SystemControl)
          End With
        End If

        '~~~~~~~~~~~
        Return False
        '~~~~~~~~~~~
      End If
      '~~~~~~~~~~~~~~~~

      If vUnitOpt.meintTrainType = genuTT.Super Then

        ' Super mode sums remaining queries times per-item time over all items, each term rounded
        ' by CInt. For example, 3 queries at 4 s plus 2 at 5 s gives 22 s.
        intRest_sec = 0
        For intI = 1 To vAbfs.Count
          abf = vAbfs.mAbf(intI)
          intRestQ = vSysGroup.Sys(abf).RemainingQueries(abf.mintBox)
          intRest_sec += CInt(intRestQ * vUnitOpt.SuperTimeTotal(abf))
        Next intI

      Else
        ' Gaps of 31 days or more count as 0 s elapsed and are reported through UnexpectedCase.
        ' This also keeps the CInt of TotalSeconds small, about 2.7 million at most.
        If Now.Subtract(vUnitOpt.mdtmExamOffsetDateTime).TotalDays < 31 Then
          intElapsed_sec = CInt(Now.Subtract(vUnitOpt.mdtmExamOffsetDateTime).TotalSeconds)
        Else
          intElapsed_sec = 0
          Call UnexpectedCase("")
        End If
        ' The result can be zero or negative, and then the exam has run out.
        intRest_sec = vUnitOpt.mintTimeLimit_sec - intElapsed_sec
      End If

      '~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~
      If intRest_sec > 0 Then
        '~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~

        '~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~
        If Not (vUnitOpt.meintTrainType = genuTT.Super) Then
          ' Speed is progress divided by the fraction of time already used, clamped to 0 to 999.
          ' For example, a limit of 600 with 450 left uses 0.25, so a progress of 20 shows 80.
          ' Before 0.1% of the time is used, the label shows " 0%".
          If CDbl(intRest_sec) / vUnitOpt.mintTimeLimit_sec < 0.999 Then
            strTime = " " & CultStr(MinMaxInt(CInt(vUnitOpt.msngProgress _
                                                   / (1 - CDbl(intRest_sec) / vUnitOpt.mintTimeLimit_sec)), _
                                             0, 999), False) & "%"
          Else
            strTime = " 0%"
          End If
          ' The label is only written when its text differs, so the same value is not reassigned
          ' every tick.
          If lblSpeed.Text <> strTime Then
            lblSpeed.Text = strTime
          End If
        End If
        '~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~

        intH = intRest_sec \ 3600
        ' Splits the seconds into hours, minutes and seconds, with minutes and seconds padded to
        ' two digits. For example, 3725 gives 1, 2 and 5, shown as 1:02:05.
        intRest_sec = intRest_sec - intH * 3600
        intM = intRest_sec \ 60
        intRest_sec = intRest_sec - intM * 60
        intS = intRest_sec
        strTime = DataStr(intH) & ":" _
                  & Right("00" & DataStr(intM), 2) & ":" _
                  & Right("00" & DataStr(intS), 2)

        ' In the last minute of a non-Super exam, the back color alternates every second. For
        ' example, 6 s left uses the stat color and 7 s left uses the timeout color.
        If strTime <> lblTime.Text Then

          '~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~
          If vUnitOpt.meintTrainType <> genuTT.Super And _
             intH = 0 And intM = 0 Then
            '~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~

            '~~~~~~~~~~~~~~~~
            If intS = 2 * (Int(intS / 2)) Then
              '~~~~~~~~~~~~~~~~
              lblTime.BackColor = vOptionsOpt.StatBackColor
              '~~~~~~~~~~~~~~~~
            Else
              '~~~~~~~~~~~~~~~~
              lblTime.BackColor = gColors(clsColors.menuType.TrainStatTimeOutText)
              '~~~~~~~~~~~~~~~~
            End If
          End If
          ' Assigned after the color, so each second's text and color change together.
          lblTime.Text = strTime
        End If

        Call Me.TimeCopyClear()

      Else

        '~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~
        If vUnitOpt.meintTrainType = genuTT.Super Then
          ' In Super mode a zero total only shows zeros. The timer keeps running and nothing else
          ' changes.
          Me.lblTime.Text = "00:00:00"
        Else
          ' The time label shows a centered stop text in the timeout color. The time copy is set
          ' and the gong plays. Marking the exam as not running with a 3000 ms interval sends the
          ' next tick, 3 s later, into the first branch, which stops the timer and resets this
          ' label.
          With Me.lblTime
            '~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~
            .TextAlign = ContentAlignment.TopCenter
            .BackColor = gColors(clsColors.menuType.TrainStatTimeOutText)
            .Text = Ty("Stopp!§05761§")
            '~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~
          End With
          Call Me.TimeCopySet()

          Call clsAudio.PlayExamGong()

          vUnitOpt.mblnExamRunning = False

          ' True tells the caller that a real exam has just ended.
          If vUnitOpt.IsExam Then
            '~~~~~~~~~~~~~~~~~~~
            ExamTimer = True
            '~~~~~~~~~~~~~~~~~~~
          End If
          '~~~~~~~~~~~~
          tmr.Interval = 3000
          '~~~~~~~~~~~~
        End If
        '~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~
      End If

    Catch ex As Exception
      '~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~
    End Try

  End Function

  ''' <summary>
  ''' Colors the horizontal and vertical line labels of all six slots alike.
  ''' </summary>
  Friend Sub InitializeLinColor(ByVal vcolColor As System.Drawing.Color)
    Dim intI As Integer
    For intI = 0 To 5
      mlblLinInfoHor(intI).BackColor = vcolColor
      mlblLinInfoVert(intI).BackColor = vcolColor
    Next
  End Sub

  ''' <summary>
  ''' Covers slots 1 to 5 only, the slots Add* can assign. Tooltips are cleared, or copied from the
  ''' image caption tooltip that ShowLabel set.
  ''' </summary>
  Friend Sub InitializeLblInfo(ByVal vcolBackColor As System.Drawing.Color, _
                               ByVal vcolForeColor As System.Drawing.Color, _
                               ByVal vtltToolTip As System.Windows.Forms.ToolTip, _
                               ByVal vblnClearToolTip As Boolean)
    Dim intI As Integer
    For intI = 1 To 5
      With Me.mlblInfo(intI)
        .BackColor = vcolBackColor
        .ForeColor = vcolForeColor
        .TextAlign = ContentAlignment.TopRight
      End With
      If vblnClearToolTip Then
        vtltToolTip.SetToolTip(Me.mlblInfo(intI), "")
      Else
        vtltToolTip.SetToolTip(Me.mlblInfo(intI), _
             vtltToolTip.GetToolTip(Me.mlblImgInfoCapt(intI)))
      End If
    Next intI

  End Sub

End Class
