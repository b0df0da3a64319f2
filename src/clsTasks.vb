' Lays out and draws a vertical list of task groups and their tasks onto a PictureBox, with an
' optional vertical scroll bar, for one of three menu kinds and one screen side. Groups are added
' through the NewGroup overloads and tasks are registered by type through the default Task
' properties. The public Paint first measures the content with ExpectedHeight, picks a vertical
' compression factor, and then runs the private Paint, which both draws and records each group's
' and task's Y range. TaskOfMousePos and GroupOfMousePos test against those recorded ranges, so
' hit tests reflect only the most recent drawing pass. MouseMove, MouseLeave, SelectTask and
' HighlightGroup change the hover or selection state and invalidate the picture so it is redrawn.
Option Explicit On
Option Strict On

Friend Class clsTasks

   Friend Enum menuType
      Frame
      NewCont
      Output
   End Enum

   Friend Enum menuSide
      Left
      Right
   End Enum

   'fixed declarations
   Private Const mintTASK_COUNT_TO_SHOW_HEADER As Integer = 1 '1 = Überschrift immer, 2 = nur wenn mindestens 2 Tätigkeiten, usw.

   'changeable declarations
   Private meintType As menuType
   ''' <summary>
   ''' Used directly as the index into the shared two-slot image arrays, so Left (0) picks the
   ''' left-side images and Right (1) picks the right-side images.
   ''' </summary>
   Private meintSide As menuSide

   ''' <summary>
   ''' Set by the constructor according to the menu type. These are keys into gColors for the
   ''' background and the group header text.
   ''' </summary>
   Private meintColTypeBackground As clsColors.menuType
   Private meintColTypeGroupText As clsColors.menuType
   Private meintColTypeGroupTextMove As clsColors.menuType

   ''' <summary>
   ''' Set per menu type in the constructor. All pixel values in this block are at 96 DPI and are
   ''' multiplied by the vertical factor sngFacY while painting.
   ''' </summary>
   Private mintTASK_Y_TOP_px As Integer
   Private Const mintTASK_FIRST_TASK_px As Integer = 0
   Private Const mintTASK_NEXT_TASK_px As Integer = 0
   Private Const mintTASK_NEXT_GROUP_px As Integer = 18

   ''' <summary>
   ''' Horizontal insets are at 96 DPI and are scaled by sngSizeFacX only, so vertical compression
   ''' never narrows the text indent.
   ''' </summary>
   Private mintGROUP_INSET_X As Integer
   Private Const mintGROUP_INSET_Y As Integer = 8
   Private mintTASK_INSET_X As Integer
   Private Const mintTASK_INSET_Y As Integer = 6
   Private Const mintLEVEL2_ADD_INSET_X As Integer = 5

   ''' <summary>
   ''' 1-based array of groups in the order they were added. Slot 0 stays empty, and mintNGroup is
   ''' both the count and the last index.
   ''' </summary>
   Private mGroup() As clsTaskGroup
   Private mintNGroup As Integer
   ''' <summary>
   ''' Lookup tables indexed by the integer value of a type enum. The hit-test and EnableAll loops
   ''' scan slots 1 to 20 of mTaskOfType, and GroupOfMousePos scans slots 1 to 4 of mGroupOfType.
   ''' </summary>
   Private mTaskOfType(20) As clsTask
   Private mTaskOfTrainType(10) As clsTask
   Private mGroupOfType(4) As clsTaskGroup

   ''' <summary>
   ''' Selection and hover state that is read during painting to choose task images and text colors.
   ''' </summary>
   Private mSelectedTask As clsTask
   Private mMouseMoveTask As clsTask
   Private mMouseMoveGroup As clsTaskGroup

   Private mpicTasks As PictureBox
   Private mvsbTasks As VScrollBar

   ''' <summary>
   ''' Shared by all instances. Slot 0 holds the left-side image and slot 1 the right-side image.
   ''' </summary>
   Private Shared mimgGroup(1) As Image
   Private Shared mimgSep(1) As Image
   Private Shared mimgClosed(1) As Image
   Private Shared mimgClosed2(1) As Image
   Private Shared mimgOpen(1) As Image
   Private Shared mimgOpen2(1) As Image
   Private Shared mimgGray(1) As Image

   ''' <summary>
   ''' The constructor sets a font on each renderer per menu type. Group headers and task lines are
   ''' measured and drawn with separate renderers.
   ''' </summary>
   Private mTextRendererGroup As New clsTextRenderer(1.0!, 1.0!)
   Private mTextRendererTask As New clsTextRenderer(1.0!, 1.0!)
   ''' <summary>
   ''' Total content height from the last real painting pass, with the scroll offset added back.
   ''' RefreshScrollBar reads it.
   ''' </summary>
   Private mintHeight_px As Integer

   ''' <summary>
   ''' Seed values for ExpectedHeight calls made before the first Paint. Paint(g) overwrites them
   ''' with the DPI of its Graphics.
   ''' </summary>
   Private msngDpiX As Single
   Private msngDpiY As Single

   Private Const mintN_SIDE As Integer = 2

   ''' <summary>
   ''' Loads every image once per process. On the left side the level-2 open and closed images
   ''' simply reuse the level-1 images. On the right side a level-2 image falls back to the level-1
   ''' image when LoadImage returns Nothing.
   ''' </summary>
   Shared Sub New()
      mimgGroup(0) = gInstallInfo.LoadImage(clsFile.menuType.TaskGroupL, "", "")
      mimgSep(0) = gInstallInfo.LoadImage(clsFile.menuType.TaskSepL, "", "")
      mimgClosed(0) = gInstallInfo.LoadImage(clsFile.menuType.TaskClosedL, "", "")
      mimgClosed2(0) = mimgClosed(0)
      mimgOpen(0) = gInstallInfo.LoadImage(clsFile.menuType.TaskOpenL, "", "")
      mimgOpen2(0) = mimgOpen(0)
      mimgGray(0) = gInstallInfo.LoadImage(clsFile.menuType.TaskGrayL, "", "")

      mimgGroup(1) = gInstallInfo.LoadImage(clsFile.menuType.TaskGroupR, "", "")
      mimgSep(1) = gInstallInfo.LoadImage(clsFile.menuType.TaskSepR, "", "")
      mimgClosed(1) = gInstallInfo.LoadImage(clsFile.menuType.TaskClosedR, "", "")
      mimgClosed2(1) = gInstallInfo.LoadImage(clsFile.menuType.TaskClosedR2, "", "")
      If mimgClosed2(1) Is Nothing Then mimgClosed2(1) = mimgClosed(1)
      mimgOpen(1) = gInstallInfo.LoadImage(clsFile.menuType.TaskOpenR, "", "")
      mimgOpen2(1) = gInstallInfo.LoadImage(clsFile.menuType.TaskOpenR2, "", "")
      If mimgOpen2(1) Is Nothing Then mimgOpen2(1) = mimgOpen(1)
      mimgGray(1) = gInstallInfo.LoadImage(clsFile.menuType.TaskGrayR, "", "")
   End Sub

   Friend Sub New(ByVal veintType As menuType, _
                  ByVal vpicTasks As PictureBox, _
                  ByVal vvsbTasks As VScrollBar, _
                  ByVal veintSide As menuSide)

      meintType = veintType
      mpicTasks = vpicTasks
      mvsbTasks = vvsbTasks
      meintSide = veintSide
      ' A provisional inset only. Each of the three handled menu types below assigns its own
      ' value.
      mintTASK_INSET_X = IIfInt(veintSide = menuSide.Left, 16, 32)

      Select Case meintType
         Case menuType.Frame
            mintTASK_Y_TOP_px = 16
            mintGROUP_INSET_X = 16
            mintTASK_INSET_X = 32
            meintColTypeBackground = clsColors.menuType.FramePicTrain
            meintColTypeGroupText = clsColors.menuType.FrameTaskGroupText
            meintColTypeGroupTextMove = clsColors.menuType.FrameTaskGroupText
            mTextRendererGroup.Font = New Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
            mTextRendererTask.Font = New Font("Arial", 8.75!, System.Drawing.FontStyle.Regular)
         Case menuType.NewCont
            mintTASK_Y_TOP_px = 0
            mintGROUP_INSET_X = 12
            mintTASK_INSET_X = 16
            meintColTypeBackground = clsColors.menuType.FramePicFile
            meintColTypeGroupText = clsColors.menuType.FrameTaskGroupText
            meintColTypeGroupTextMove = clsColors.menuType.FrameTaskGroupText
            mTextRendererGroup.Font = New Font("Arial", 8.75!, System.Drawing.FontStyle.Bold)
            mTextRendererTask.Font = New Font("Arial", 8.75!, System.Drawing.FontStyle.Regular)
         Case menuType.Output
            mintTASK_Y_TOP_px = 2
            mintGROUP_INSET_X = 16
            mintTASK_INSET_X = 16
            meintColTypeBackground = clsColors.menuType.FramePicFile
            meintColTypeGroupText = clsColors.menuType.FrameTaskTextNorm
            meintColTypeGroupTextMove = clsColors.menuType.FrameTaskTextMove
            mTextRendererGroup.Font = New Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
            mTextRendererTask.Font = New Font("Arial", 8.75!, System.Drawing.FontStyle.Regular)
         Case Else
            UnexpectedCase("")
      End Select

      ' Falls back to 96 DPI when the global DPI values are not positive, so the scale factors in
      ' Paint start at 1.
      msngDpiX = IIfSng(gsngCUR_DPI_X > 0, gsngCUR_DPI_X, 96)
      msngDpiY = IIfSng(gsngCUR_DPI_Y > 0, gsngCUR_DPI_Y, 96)
   End Sub

   Friend Function NewGroup(ByVal veintType As clsTaskGroup.menuTypeFrame, ByVal vstrText As String) As clsTaskGroup
      Return AddGroup(New clsTaskGroup(Me, veintType, vstrText), CInt(veintType))
   End Function

   Friend Function NewGroup(ByVal veintType As clsTaskGroup.menuTypeOutput, ByVal vstrText As String) As clsTaskGroup
      Return AddGroup(New clsTaskGroup(Me, veintType, vstrText), CInt(veintType))
   End Function

   Friend Function NewGroup(ByVal veintType As clsTaskGroup.menuTypeNewCont, ByVal vstrText As String) As clsTaskGroup
      Return AddGroup(New clsTaskGroup(Me, veintType, vstrText), CInt(veintType))
   End Function

   ''' <summary>
   ''' Grows the array by one and keeps existing entries, so the first call stores the group at
   ''' index 1. If two groups share a type value, both stay in mGroup, but the type lookup keeps
   ''' only the later one. The type value must lie between 0 and 4.
   ''' </summary>
   Private Function AddGroup(ByVal vNewGroup As clsTaskGroup, ByVal vintType As Integer) As clsTaskGroup
      mintNGroup += 1
      ReDim Preserve mGroup(mintNGroup)
      mGroup(mintNGroup) = vNewGroup
      mGroupOfType(vintType) = mGroup(mintNGroup)
      Return mGroup(mintNGroup)
   End Function

   ''' <summary>
   ''' Returns Nothing when no group of that type has been added.
   ''' </summary>
   Friend Function Group(ByVal veintType As clsTaskGroup.menuTypeFrame) As clsTaskGroup
      Return mGroupOfType(CInt(veintType))
   End Function

   Friend Function Group(ByVal veintType As clsTaskGroup.menuTypeOutput) As clsTaskGroup
      Return mGroupOfType(CInt(veintType))
   End Function

   ''' <summary>
   ''' Ignores X and compares only Y against the ranges stored by the last painting pass. Type slots
   ''' are scanned from 1 to 4, and the first group whose range contains Y wins. Groups without a
   ''' header were stored as -1..-1, so they match no Y of 0 or more.
   ''' </summary>
   Friend Function GroupOfMousePos(ByVal vintX As Integer, ByVal vintY As Integer) As clsTaskGroup
      Dim objRet As clsTaskGroup

      objRet = Nothing
      For i As Integer = 1 To 4
         Dim objMGrp As clsTaskGroup
         objMGrp = mGroupOfType(i)
         If objMGrp Is Nothing Then
         ElseIf objMGrp.mintYMin <= vintY And objMGrp.mintYMax >= vintY Then
            objRet = objMGrp
            Exit For
         End If
      Next

      Return objRet
   End Function


   ''' <summary>
   ''' All three default-property overloads share mTaskOfType, so their enum values share one index
   ''' space. The getter's CType throws InvalidCastException if the slot holds a task of a different
   ''' subclass, and returns Nothing for an empty slot.
   ''' </summary>
   Default Friend Property Task(ByVal veintType As clsTaskFrame.menuType) As clsTaskFrame
      Get
         Task = CType(mTaskOfType(CInt(veintType)), clsTaskFrame)
      End Get
      Set(ByVal value As clsTaskFrame)
         mTaskOfType(CInt(veintType)) = value
      End Set
   End Property

   Default Friend Property Task(ByVal veintType As clsTaskOutput.menuType) As clsTaskOutput
      Get
         Task = CType(mTaskOfType(CInt(veintType)), clsTaskOutput)
      End Get
      Set(ByVal value As clsTaskOutput)
         mTaskOfType(CInt(veintType)) = value
      End Set
   End Property

   Default Friend Property Task(ByVal veintType As clsTaskNewCont.menuType) As clsTaskNewCont
      Get
         Task = CType(mTaskOfType(CInt(veintType)), clsTaskNewCont)
      End Get
      Set(ByVal value As clsTaskNewCont)
         mTaskOfType(CInt(veintType)) = value
      End Set
   End Property

   ''' <summary>
   ''' The getter returns Nothing for genuTT.None without reading the array. The setter has no such
   ''' check and stores at None's integer index.
   ''' </summary>
   Friend Property TaskOfTrainType(ByVal veintTT As genuTT) As clsTaskFrame
      Get
         If veintTT = genuTT.None Then
            Return Nothing
         Else
            Return CType(mTaskOfTrainType(CInt(veintTT)), clsTaskFrame)
         End If
      End Get
      Set(ByVal value As clsTaskFrame)
         mTaskOfTrainType(CInt(veintTT)) = value
      End Set
   End Property

   ''' <summary>
   ''' Narrows the generic hit test to frame tasks. If a hit task is of another subclass, it reports
   ''' UnexpectedCase and returns Nothing.
   ''' </summary>
   Friend Function TaskFrameOfMousePos(ByVal vintX As Integer, ByVal vintY As Integer) As clsTaskFrame
      Dim tkMPos As clsTask
      tkMPos = TaskOfMousePos(vintX, vintY)
      If tkMPos Is Nothing Then
         Return Nothing
      ElseIf TypeOf tkMPos Is clsTaskFrame Then
         Return CType(tkMPos, clsTaskFrame)
      Else
         UnexpectedCase("")
         Return Nothing
      End If
   End Function

   Friend Function TaskOutputOfMousePos(ByVal vintX As Integer, ByVal vintY As Integer) As clsTaskOutput
      Dim tkMPos As clsTask
      tkMPos = TaskOfMousePos(vintX, vintY)
      If tkMPos Is Nothing Then
         Return Nothing
      ElseIf TypeOf tkMPos Is clsTaskOutput Then
         Return CType(tkMPos, clsTaskOutput)
      Else
         UnexpectedCase("")
         Return Nothing
      End If
   End Function

   Friend Function TaskNewContOfMousePos(ByVal vintX As Integer, ByVal vintY As Integer) As clsTaskNewCont
      Dim tkMPos As clsTask
      tkMPos = TaskOfMousePos(vintX, vintY)
      If tkMPos Is Nothing Then
         Return Nothing
      ElseIf TypeOf tkMPos Is clsTaskNewCont Then
         Return CType(tkMPos, clsTaskNewCont)
      Else
         UnexpectedCase("")
         Return Nothing
      End If
   End Function

   ''' <summary>
   ''' Only tasks registered in mTaskOfType can be hit, and X is ignored. Y is expected in picture
   ''' client coordinates, which already include the scroll offset because Paint subtracts the
   ''' scroll value from the positions it stores. Hidden tasks carry -1..-1.
   ''' </summary>
   Friend Function TaskOfMousePos(ByVal vintX As Integer, ByVal vintY As Integer) As clsTask
      Dim tkRet, tkTypTask As clsTask
      Dim i As Integer

      tkRet = Nothing
      For i = 1 To 20
         tkTypTask = mTaskOfType(i)
         If tkTypTask Is Nothing Then
         ElseIf tkTypTask.mintYMin <= vintY AndAlso tkTypTask.mintYMax >= vintY Then
            tkRet = tkTypTask
            Exit For
         End If
      Next

      TaskOfMousePos = tkRet
   End Function


   Friend Function TaskFrameOfMenuItem(ByVal mmu As ToolStripMenuItem) As clsTaskFrame
      Dim tkMPos As clsTask
      tkMPos = TaskOfMenuItem(mmu)
      If tkMPos Is Nothing Then
         Return Nothing
      ElseIf TypeOf tkMPos Is clsTaskFrame Then
         Return CType(tkMPos, clsTaskFrame)
      Else
         UnexpectedCase("")
         Return Nothing
      End If
   End Function

   ''' <summary>
   ''' Matches by reference identity against each registered task's menu item. Because Nothing Is
   ''' Nothing is True, a Nothing argument returns the first registered task that has no menu item.
   ''' </summary>
   Friend Function TaskOfMenuItem(ByVal mmu As ToolStripMenuItem) As clsTask
      Dim tkRet, tkTypTask As clsTask
      Dim i As Integer

      tkRet = Nothing
      For i = 1 To 20
         tkTypTask = mTaskOfType(i)
         If tkTypTask Is Nothing Then
         ElseIf mmu Is tkTypTask.mmmuTask Then
            tkRet = tkTypTask
            Exit For
         End If
      Next

      Return tkRet
   End Function

   ''' <summary>
   ''' Changes only registered tasks and does not invalidate. The new state appears, and the menu
   ''' items are synchronized, on the next painting pass.
   ''' </summary>
   Friend Sub EnableAll(ByVal vblnValue As Boolean)
      Dim i As Integer
      For i = 1 To 20
         If Not mTaskOfType(i) Is Nothing Then mTaskOfType(i).mblnEnabled = vblnValue
      Next
   End Sub

   Friend Sub SelectTask(ByVal vTask As clsTask)
      mSelectedTask = vTask
      mpicTasks.Invalidate()
   End Sub

   ''' <summary>
   ''' Clears hover state and the tooltip so no task or group stays highlighted after the pointer
   ''' leaves the picture.
   ''' </summary>
   Friend Sub MouseLeave(ByVal vToolTip As ToolTip)
      mMouseMoveTask = Nothing
      mMouseMoveGroup = Nothing
      vToolTip.SetToolTip(mpicTasks, "")
      mpicTasks.Invalidate()
   End Sub

   ''' <summary>
   ''' Updates hover state from the pointer position and builds the tooltip text. The Output menu
   ''' gives no tooltip. The Frame menu chooses the text by the parent group's type, and for the
   ''' TakeAway group by the task's own type. The NewCont menu chooses it by task type.
   ''' </summary>
   Friend Sub MouseMove(ByVal vintX As Integer, ByVal vintY As Integer, ByVal vToolTip As ToolTip)
      Dim strTT As String

      mMouseMoveTask = TaskOfMousePos(vintX, vintY)
      mMouseMoveGroup = GroupOfMousePos(vintX, vintY)

      strTT = ""
      If mMouseMoveTask IsNot Nothing Then
         Select Case meintType
            Case menuType.Output
            Case menuType.Frame
               Select Case mMouseMoveTask.mParentGroup.meintTypeFrame
                  Case clsTaskGroup.menuTypeFrame.Learn
                     strTT = Tx(Ty("V+auswahl mit dem Trainingstyp '~1' lernen§07498§"), _
                                mMouseMoveTask.mstrText)
                  Case clsTaskGroup.menuTypeFrame.Train
                     strTT = Tx(Ty("V+auswahl mit dem Trainingstyp '~1' üben§07499§"), _
                                mMouseMoveTask.mstrText)
                  Case clsTaskGroup.menuTypeFrame.Play
                     strTT = Tx(Ty("V+auswahl mit dem Trainingstyp '~1' spielen§07500§"), _
                                mMouseMoveTask.mstrText)
                  Case clsTaskGroup.menuTypeFrame.TakeAway
                     ' The cast is valid here because only the Frame menu reaches this branch.
                     Select Case CType(mMouseMoveTask, Vokabeltrainer.clsTaskFrame).meintType
                        Case clsTaskFrame.menuType.PrintCard
                           strTT = Ty("V+auswahl als V+kärtchen drucken und mitnehmen§07501§")
                        Case clsTaskFrame.menuType.PrintList
                           strTT = Ty("V+auswahl als Liste drucken und mitnehmen§07502§")
                        Case clsTaskFrame.menuType.SmartAudio
                           strTT = Ty("V+auswahl als MP3-Hörlektion abspeichern und mitnehmen§07503§")
                        Case clsTaskFrame.menuType.SmartMobile
                           strTT = Ty("V+auswahl als Bildfolge für Mobilgeräte abspeichern und mitnehmen§08803§")
                        Case Else
                           UnexpectedCase("")
                     End Select

                  Case clsTaskGroup.menuTypeFrame.None
                     'nothing to do
                  Case Else
                     UnexpectedCase("")
               End Select
            Case menuType.NewCont
               Select Case CType(mMouseMoveTask, Vokabeltrainer.clsTaskNewCont).meintType
                  Case clsTaskNewCont.menuType.Download
                     strTT = Ty("Neue Lerninhalte von anderen Anwendern aus dem Internet laden§09175§")

                  Case clsTaskNewCont.menuType.PremiumDownload
                     ' A configured premium download link provides its own text. Without one, the
                     ' generic premium text is used.
                     If gfrmFrame.mURLConfig IsNot Nothing AndAlso gfrmFrame.mURLConfig.HasPremiumDownloadLink() Then
                        strTT = gfrmFrame.mURLConfig.PremiumDownloadLink.Text(False)
                     Else
                        strTT = Ty("Neue Premium-Lerninhalte aus dem Internet laden§09141§")
                     End If

                  Case clsTaskNewCont.menuType.Dict
                     strTT = Ty("Neue Lerninhalte aus Wörterbüchern oder bestehenden V+dateien zusammenstellen§08204§")

                  Case clsTaskNewCont.menuType.TextFile
                     strTT = Ty("Neue Lerninhalte aus einer Textdatei importieren§08205§")

                  Case clsTaskNewCont.menuType.Edit
                     strTT = Ty("Lerninhalte eintippen und bearbeiten§08206§")

                  Case clsTaskNewCont.menuType.None
                     'nothing to do
                  Case Else
                     UnexpectedCase("")
               End Select
            Case Else      'no tooltip
         End Select
      End If

      ' The tooltip is touched only when its text changes, so repeated moves over the same task do
      ' not reset it. The picture is still invalidated on every move so the hover text color
      ' follows the pointer.
      If strTT <> vToolTip.GetToolTip(mpicTasks) Then
         vToolTip.SetToolTip(mpicTasks, "")
         vToolTip.SetToolTip(mpicTasks, strTT)
      End If
      mpicTasks.Invalidate()
   End Sub

   Friend Sub HighlightGroup(ByVal vGroup As clsTaskGroup)
      mMouseMoveGroup = vGroup
      mpicTasks.Invalidate()
   End Sub

   ''' <summary>
   ''' When the picture sits on a Panel, its background is drawn through DrawBackgroundImage with
   ''' that panel. Otherwise the picture is cleared to the plain background color.
   ''' </summary>
   Friend Sub PaintBackground(ByVal g As Graphics)
      If mpicTasks.Parent IsNot Nothing AndAlso TypeOf mpicTasks.Parent Is Panel Then
         DrawBackgroundImage(g, CType(mpicTasks.Parent, Panel), mpicTasks, gColors(meintColTypeBackground))
      Else
         g.Clear(gColors(meintColTypeBackground))
      End If
   End Sub

   Friend Function Fac() As Single

      Select Case meintType
         Case menuType.Frame
         Case menuType.NewCont
         Case menuType.Output
         Case Else
            UnexpectedCase("")
            Return 1.0!
      End Select

   End Function

   ''' <summary>
   ''' Measures the content at factor 1 using the DPI just read from g. If the content is at least
   ''' as tall as the client area, the factor becomes client height divided by content height,
   ''' reduced by a further 1.05 and clamped between 0.5 and 1. Example: client 300 and content 400
   ''' give 0.75 / 1.05 ≈ 0.714. Content of 1000 gives about 0.286, which is clamped to 0.5, and the
   ''' remaining overflow is left to the scroll bar.
   ''' </summary>
   Friend Sub Paint(ByVal g As Graphics)
      Dim intExpHeight As Integer
      Dim sngButtonFac As Single

      msngDpiX = g.DpiX
      msngDpiY = g.DpiY

      'Paint tasks, if height ok, then Return, otherwise Compressed
      sngButtonFac = 1.0!
      intExpHeight = ExpectedHeight(sngButtonFac)
      If intExpHeight >= mpicTasks.ClientRectangle.Height And intExpHeight > 0 Then
         'tasks higher than picture
         Select Case meintType
            Case menuType.Frame, menuType.NewCont, menuType.Output
               sngButtonFac = CSng(mpicTasks.ClientRectangle.Height / intExpHeight)
            Case Else
               UnexpectedCase("")
         End Select
         sngButtonFac = MinMaxSng(CSng(sngButtonFac / 1.05), 0.5!, 1)
      End If
      Paint(g, sngButtonFac, True, msngDpiX, msngDpiY)
   End Sub

   ''' <summary>
   ''' Runs the same layout without drawing. Every use of the Graphics is guarded by vblnDoPaint, so
   ''' passing Nothing is allowed. No Y ranges, menu items or scroll-bar state are changed.
   ''' </summary>
   Friend Function ExpectedHeight(Optional ByVal vsngYFac As Single = 1.0!) As Integer
      Return Paint(Nothing, vsngYFac, False, msngDpiX, msngDpiY)
   End Function

   ''' <summary>
   ''' sngSizeFacX and sngSizeFacY scale widths, insets and text height by DPI only. sngFacY also
   ''' applies the compression factor and scales vertical offsets and image heights. Example: at 144
   ''' DPI with factor 0.75, sngFacY = 1.5 × 0.75 = 1.125.
   ''' </summary>
   Private Function Paint(ByVal g As Graphics, ByVal vsngYFac As Single, ByVal vblnDoPaint As Boolean, _
                          ByVal vsngDpiX As Single, ByVal vsngDpiY As Single) As Integer
      'if DoPaint then Paint else ExpectedHeight

      Dim blnGroupVisible As Boolean
      Dim colColor As Color
      Dim intLeft, intStart, intInset, intInsetY As Integer
      Dim intVsb, intTopPx As Integer

      Dim sngSizeFacX As Single
      Dim sngSizeFacY As Single
      Dim sngFacY As Single


      sngSizeFacX = vsngDpiX / 96
      sngSizeFacY = vsngDpiY / 96
      sngFacY = CSng(vsngDpiY / 96 * vsngYFac)

      If vblnDoPaint Then PaintBackground(g)

      ' If no group has a visible task, no group header or separator is drawn at all.
      blnGroupVisible = False
      For intI As Integer = 1 To mintNGroup
         If mGroup(intI).VisibleTasks() >= 1 Then
            blnGroupVisible = True
            Exit For
         End If
      Next intI

      intLeft = 0
      If mvsbTasks IsNot Nothing Then
         intVsb = mvsbTasks.Value
      Else
         intVsb = 0
      End If
      ' The scroll value is subtracted only while the bar is visible. The final result adds it
      ' back, so the returned height is the full content height regardless of scroll position.
      intTopPx = CInt(mintTASK_Y_TOP_px * sngFacY)
      If mvsbTasks IsNot Nothing AndAlso mvsbTasks.Visible Then intTopPx -= intVsb

      For intI As Integer = 1 To mintNGroup
         Dim blnIsVisibleGroup As Boolean
         Dim mGrp As clsTaskGroup = mGroup(intI)

         blnIsVisibleGroup = blnGroupVisible AndAlso mGrp.VisibleTasks() > 0

         If blnIsVisibleGroup Then
            Dim intGroupHeight As Integer

            ' Counts the visible groups so the gap between groups is added only before the second
            ' and later headers.
            intLeft += 1
            If intLeft > 1 Then intTopPx += CInt(mintTASK_NEXT_GROUP_px * sngFacY) 'NEXT GROUP
            ' The header height is compressed with sngFacY, while its width uses only sngSizeFacX,
            ' so compression squeezes the header vertically but not horizontally.
            intGroupHeight = CInt(mimgGroup(meintSide).Height * sngFacY)

            If vblnDoPaint Then
               g.DrawImage(mimgGroup(meintSide), 0, intTopPx, CInt(mimgGroup(meintSide).Width * sngSizeFacX), intGroupHeight)
               colColor = gColors(meintColTypeGroupText)
               mTextRendererGroup.Text = mGrp.mstrText
               ' Centers the text vertically in the header. Example: a 24 px header with 16 px
               ' text gives an inset of 4.
               intInsetY = (intGroupHeight - CInt(mTextRendererGroup.Height() * sngSizeFacY)) \ 2
               mTextRendererGroup.DrawText(g, CInt(mintGROUP_INSET_X * sngSizeFacX), intTopPx + intInsetY, colColor)
               ' Ranges are stored only during a real painting pass, which is why hit tests
               ' reflect the last drawn layout.
               mGrp.mintYMin = intTopPx
               mGrp.mintYMax = intTopPx + intGroupHeight
            End If
            intTopPx += intGroupHeight
         Else
            If vblnDoPaint Then
               mGrp.mintYMin = -1
               mGrp.mintYMax = -1
            End If
         End If

         ' Task lines are laid out even when this group's header is not drawn. Only tasks whose
         ' Show is True take up space.
         intStart = 0
         For intJ As Integer = 1 To mGrp.mintNTask
            Dim mTsk As clsTask = mGrp.mTask(intJ)
            Dim intTaskHeight As Integer
            If mTsk.Show Then
               Dim imgTsk As Image
               intInset = 0
               intStart += 1
               ' Spacing hooks for the first task and for later tasks of a group. Both constants
               ' are 0, so tasks currently sit directly against each other.
               If intStart = 1 Then
                  intTopPx += CInt(mintTASK_FIRST_TASK_px * sngFacY) 'FIRST TASK
               Else
                  intTopPx += CInt(mintTASK_NEXT_TASK_px * sngFacY) 'NEXT TASK
               End If
               ' Selection is checked before the enabled state, so a selected but disabled task
               ' still gets the open image, yet the text color below uses the inactive color
               ' because that color check tests enabled first. Level-2 tasks use the level-2 image
               ' variants, and disabled tasks always use the gray image.
               If PaintAsSelectedTask(mTsk) Then
                  If mTsk.mintLevel = 2 Then
                     imgTsk = mimgOpen2(meintSide)
                  Else
                     imgTsk = mimgOpen(meintSide)
                  End If
               ElseIf mTsk.mblnEnabled = True Then
                  If mTsk.mintLevel = 2 Then
                     imgTsk = mimgClosed2(meintSide)
                  Else
                     imgTsk = mimgClosed(meintSide)
                  End If
               Else
                  imgTsk = mimgGray(meintSide)
               End If
               intTaskHeight = CInt(imgTsk.Height * sngFacY)

               If vblnDoPaint Then
                  g.DrawImage(imgTsk, 0, intTopPx, CInt(imgTsk.Width * sngSizeFacX), intTaskHeight)
                  If Not mTsk.mblnEnabled Then
                     colColor = gColors(clsColors.menuType.FrameTaskTextInactive)
                  ElseIf PaintAsSelectedTask(mTsk) Then
                     colColor = gColors(clsColors.menuType.FrameTaskTextSel)
                  ElseIf mTsk Is mMouseMoveTask Then
                     colColor = gColors(clsColors.menuType.FrameTaskTextMove)
                  Else
                     colColor = gColors(clsColors.menuType.FrameTaskTextNorm)
                  End If
                  ' Level-2 tasks get an extra indent of 5 px at 96 DPI. At 144 DPI this is
                  ' CInt(7.5), which rounds to 8.
                  If mTsk.mintLevel = 2 Then intInset = CInt(mintLEVEL2_ADD_INSET_X * sngSizeFacX)
                  mTextRendererTask.Text = mTsk.mstrText
                  intInsetY = (intTaskHeight - CInt(mTextRendererTask.Height() * sngSizeFacY)) \ 2
                  mTextRendererTask.DrawText(g, _
                                             CInt(mintTASK_INSET_X * sngSizeFacX) + intInset, _
                                             intTopPx + intInsetY, _
                                             colColor)
                  mTsk.mintYMin = intTopPx
                  mTsk.mintYMax = intTopPx + intTaskHeight
               End If
               intTopPx += intTaskHeight 'TASK HEIGHT
            ElseIf vblnDoPaint Then
               mTsk.mintYMin = -1
               mTsk.mintYMax = -1
            End If
            ' Keeps any attached menu item's Enabled and Visible in step with the task, but only
            ' during a real painting pass.
            If vblnDoPaint And mTsk.mmmuTask IsNot Nothing Then
               mTsk.mmmuTask.Enabled = mTsk.mblnEnabled
               mTsk.mmmuTask.Visible = mTsk.Show
            End If
         Next intJ

         ' Each group that has a header also gets a separator image below its tasks.
         If blnIsVisibleGroup Then
            If vblnDoPaint Then g.DrawImage( _
                  mimgSep(meintSide), 0, intTopPx, _
                  CInt(mimgSep(meintSide).Width * sngSizeFacX), _
                  CInt(mimgSep(meintSide).Height * sngFacY))
            intTopPx += CInt(mimgSep(meintSide).Height * sngFacY)
         End If
      Next intI

      ' Only a real painting pass stores the height and adjusts the scroll bar, so measuring has
      ' no side effects.
      If vblnDoPaint Then
         mintHeight_px = intTopPx + intVsb
         RefreshScrollBar()
      End If
      Return intTopPx + intVsb
   End Function

   ''' <summary>
   ''' A task counts as selected when it is the selected task itself. In the Frame menu it also
   ''' counts as selected when the selected task's learn mode is Traz and the task's own type is
   ''' Traz, so all Traz tasks light up together.
   ''' </summary>
   Private Function PaintAsSelectedTask(ByVal vTask As clsTask) As Boolean
      'return if task UI should be shown as selected
      'if the selected task is of learn mode Traz then all Traz tasks are shown as selected

      If vTask Is mSelectedTask Then
         Return True
      ElseIf mSelectedTask Is Nothing Then
         Return False
      ElseIf meintType <> menuType.Frame Then
         Return False
      ElseIf CType(mSelectedTask, Vokabeltrainer.clsTaskFrame).meintLearnMode <> clsTaskFrame.menuLearnMode.Traz Then
         Return False
      Else
         ' The cast is valid because the menu-type check above limits this branch to the Frame
         ' menu.
         With CType(vTask, Vokabeltrainer.clsTaskFrame)
            Return .meintType = clsTaskFrame.menuType.Traz
         End With
      End If
   End Function

   ''' <summary>
   ''' Valid only for the Frame menu. The list is filled, in group order and then task order, with
   ''' the tasks that have a train type other than None and the LearnOrExam learn mode.
   ''' </summary>
   Friend Sub FillLstTrainType(ByVal vlst As ListBox)
      Dim i, j As Integer
      Dim mGrp As clsTaskGroup
      Dim mTsk As clsTaskFrame

      vlst.Items.Clear()

      If meintType <> menuType.Frame Then
         UnexpectedCase("")
         Exit Sub
      End If

      For i = 1 To mintNGroup
         mGrp = mGroup(i)
         For j = 1 To mGrp.mintNTask
            mTsk = CType(mGrp.mTask(j), clsTaskFrame)
            If mTsk.meintTrainType <> genuTT.None And _
               mTsk.meintLearnMode = clsTaskFrame.menuLearnMode.LearnOrExam Then
               vlst.Items.Add(mTsk)
            End If
         Next j
      Next i

      SetLst(vlst, -1)
   End Sub

   ''' <summary>
   ''' Resizes the picture and the scroll bar together and repaints, but only when the height
   ''' actually changes. This method requires a scroll bar to be present.
   ''' </summary>
   Friend Sub SetHeight(ByVal vintHeight As Integer)
      If mpicTasks.Height <> vintHeight Then
         mpicTasks.Height = vintHeight
         mvsbTasks.Height = vintHeight
         mpicTasks.Invalidate()
      End If
   End Sub

   ''' <summary>
   ''' If the content is taller than the client area, the helper receives a minimum of 0, a maximum
   ''' of content minus client height, and the client height. Example: content 500 and client 300
   ''' give 0, 200 and 300. The value is then clamped to Maximum - LargeChange. When the bar first
   ''' becomes visible, it starts at 0. If the content fits and the bar is visible, the bar is
   ''' hidden and reset to 0. A height of 0 or less leaves the bar untouched.
   ''' </summary>
   Private Sub RefreshScrollBar()
      If mvsbTasks Is Nothing Then
         Exit Sub
      ElseIf mintHeight_px <= 0 Then
         Exit Sub
      ElseIf mintHeight_px > mpicTasks.ClientRectangle.Height Then
         ScrollBarMinMaxLarge(mvsbTasks, 0, mintHeight_px - mpicTasks.ClientRectangle.Height, _
                              mpicTasks.ClientRectangle.Height)
         If mvsbTasks.Value > mvsbTasks.Maximum - mvsbTasks.LargeChange Then
            SetVsb(mvsbTasks, mvsbTasks.Maximum - mvsbTasks.LargeChange)
         End If
         If Not mvsbTasks.Visible Then
            SetVsb(mvsbTasks, 0)
            mvsbTasks.Visible = True
         End If
      ElseIf mintHeight_px <= mpicTasks.ClientRectangle.Height And mvsbTasks.Visible Then
         mvsbTasks.Visible = False
         SetVsb(mvsbTasks, 0)
      End If
   End Sub

   ''' <summary>
   ''' Returns True only in the Frame menu when a selected task exists and its learn mode is Traz.
   ''' This is the same test PaintAsSelectedTask applies before it checks individual tasks.
   ''' </summary>
   Private Function SelectedTaskIsTrazTrainType() As Boolean
      If mSelectedTask Is Nothing Then
         Return False
      ElseIf meintType <> menuType.Frame Then
         Return False
      Else
         Return CType(mSelectedTask, Vokabeltrainer.clsTaskFrame).meintLearnMode = clsTaskFrame.menuLearnMode.Traz
      End If
   End Function
End Class
