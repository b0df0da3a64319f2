' Wraps a status label and a progress picture box so a long conversion can show what it is doing.
' SetTask and SetFile store the task and file strings and then rebuild and repaint the label at
' once. Clear resets both strings and the progress value but does not touch the label text, so the
' old text stays until the next SetTask or SetFile.
Option Explicit On
Option Strict On

Friend Class clsConvertStatus

#Region "Properties"

    Friend mlblStatus As Windows.Forms.Label
    Friend mpicProgress As Windows.Forms.PictureBox
    Friend mProgress As clsProgress

#End Region

#Region "Members"

    Private mstrTask As String
    Private mstrFile As String

#End Region

    Friend Sub New(ByVal vlblStatus As Windows.Forms.Label, _
                   ByVal vpicProgress As Windows.Forms.PictureBox, _
                   ByVal vToolTip As Windows.Forms.ToolTip)
        MyBase.New()
        mstrTask = ""
        mstrFile = ""
        mlblStatus = vlblStatus
        mpicProgress = vpicProgress
        ' The progress object draws into the same picture box that HideControls hides directly,
        ' while ProgressVisible goes through the progress object instead.
        mProgress = New clsProgress(mpicProgress, True, vToolTip, _
                                    gColors(clsColors.menuType.SystemControlText), True, False)
    End Sub

    Friend Sub Clear()
        mstrTask = ""
        mstrFile = ""
        mProgress.Value = 0.0#
    End Sub

    Friend Sub SetTask(ByVal vstrTask As String, _
                       Optional ByVal vstrFile As String = "")
        mstrTask = vstrTask
        mstrFile = vstrFile
        Refresh()
    End Sub

    Friend Sub SetFile(ByVal vstrFile As String)
        mstrFile = vstrFile
        Refresh()
    End Sub

    Friend WriteOnly Property LabelVisible() As Boolean
        Set(ByVal Value As Boolean)
            mlblStatus.Visible = Value
        End Set
    End Property

    Friend WriteOnly Property ProgressVisible() As Boolean
        Set(ByVal Value As Boolean)
            mProgress.PicVisible = Value
        End Set
    End Property

    Friend Sub HideControls()
        mpicProgress.Visible = False
        mlblStatus.Visible = False
    End Sub

    ''' <summary>
    ''' Joins task and file as "task: file" and shows only the other when either is empty, so
    ''' SetTask("") then SetFile("a.vt") shows just "a.vt". Calling the label's Refresh repaints it
    ''' now rather than at the next paint message.
    ''' </summary>
    Private Sub Refresh()
        If String.IsNullOrEmpty(mstrTask) Then
            mlblStatus.Text = mstrFile
        ElseIf String.IsNullOrEmpty(mstrFile) Then
            ' German: Prüfe... Dateisystem aufzählen...
            mlblStatus.Text = mstrTask
        Else
            mlblStatus.Text = mstrTask & ": " & mstrFile
        End If
        ' Sofortige, neue Darstellung erzwingen:
        mlblStatus.Refresh()
        ' 13.9.2005, sonst kein neues Refresh mehr
        DoEvents(genuDoEventsReason.LongLoopGetCancel)
    End Sub

    ''' <summary>
    ''' Gives the task with its ": " separator but never the file, and an empty string when no task
    ''' is set, so a caller can append its own text after it.
    ''' </summary>
    Friend ReadOnly Property StatusWithoutFile() As String
        Get
            If String.IsNullOrEmpty(mstrTask) Then Return ""
            Return mstrTask & ": "
        End Get
    End Property

End Class
