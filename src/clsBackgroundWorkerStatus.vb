''' <summary>
''' Wraps a BackgroundWorker so worker code only sets task text and progress. The class decides when
''' to call ReportProgress: at most once per 20 ms, except when the task text changes.
''' </summary>
Friend Class clsBackgroundWorkerStatus
    'this class is used as a progress reporting object inside backgroundworker. it measures progress in percentage, from 0 to 1, using a double value
    'this implementation provides a control, avoiding reporting multiple times per second: if more than 20 msec elapsed since last refresh, report
    Const mdblREFRESH_INTERVAL_MIN_msec As Double = 20
    Dim mbgwWorker As System.ComponentModel.BackgroundWorker
    Dim mdtmLastRefresh As Date
    Dim mstrCurTask As String
    Dim mdblProgressPerc As Double 'from 0 to 1
    Friend Sub New(Optional ByVal vbgwWorker As System.ComponentModel.BackgroundWorker = Nothing)
        'vbgwWorker should be passed in GUI code, so the object is linked to the underlying backgroundworker
        'should be left nothing in worker code to disable reporting progress
        mbgwWorker = vbgwWorker
        ' Set before Reset so the zero progress written by Reset normally falls inside the 20 ms
        ' window and is not reported.
        mdtmLastRefresh = Now
        Reset()
    End Sub
    Friend Sub Dispose()
        mbgwWorker = Nothing
    End Sub
    Friend Property CurTask As String
        Get
            Return mstrCurTask
        End Get
        Set(ByVal value As String)
            mstrCurTask = value
            ' Forced, so a new task text is always reported, even within 20 ms of the last report.
            Refresh(True)
        End Set
    End Property
    Friend Property Progress1 As Double
        Get
            Return mdblProgressPerc
        End Get
        Set(ByVal vdblValue As Double)
            mdblProgressPerc = vdblValue
            Refresh()
        End Set
    End Property
    Friend Property Progress100 As Double
        Get
            Return mdblProgressPerc * 100
        End Get
        Set(ByVal vdblValue As Double)
            mdblProgressPerc = vdblValue / 100
            Refresh()
        End Set
    End Property
    Friend ReadOnly Property Progress100Perc As String
        Get
            Return CultStr(Progress100, 0, False) & "%"
        End Get
    End Property
    Friend Sub Reset()
        Progress1 = 0
    End Sub
    Friend ReadOnly Property CancellationPending As Boolean
        Get
            ' Only usable when a worker was passed to New and Dispose has not been called since.
            Return mbgwWorker.CancellationPending
        End Get
    End Property
    Friend Sub Refresh(Optional ByVal vblnForceRefresh As Boolean = False)
        If vblnForceRefresh Then
            'do nothing in if body
        Else
            If Now.Subtract(mdtmLastRefresh).TotalMilliseconds < mdblREFRESH_INTERVAL_MIN_msec Then Exit Sub
        End If
        ' The object itself is passed as user state, so the UI handler reads task and progress
        ' from it.
        If Not (mbgwWorker Is Nothing) Then
            'this class should be used only in child threads, by the backgroundworker code and the statuslog object in CommonVar should be disabled
            'this way the reportprogress only needs to be called once by the worker and all this stuff is handled inside this class
            mbgwWorker.ReportProgress(CInt(mdblProgressPerc), Me)
        End If
        mdtmLastRefresh = Now
    End Sub
End Class
