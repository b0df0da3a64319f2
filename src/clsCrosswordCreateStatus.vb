' Collects current and best counters of a crossword-creation run and reports this object through
' an optional BackgroundWorker, at most once per 20 ms unless forced.
Option Strict Off
Option Explicit On

Imports System.ComponentModel

Friend Class clsCrosswordCreateStatus
Const mdblREFRESH_INTERVAL_MIN_msec As Double = 20

Dim mbgwCrosswordCreate As BackgroundWorker
Dim mdtmLastRefresh As Date

Friend mintAttemptCur As Integer
Friend mintAttemptBest As Integer

Friend mintEnteredCur As Integer
Friend mintEnteredBest As Integer

Friend mintCrossingsCur As Integer
Friend mintCrossingsBest As Integer

Friend mintFieldCountCur As Integer
Friend mintFieldCountBest As Integer

Friend mblnShowCalcInfo As Boolean
Friend mstrTestInfo As String
Friend mstrResultMsg As String

''' <summary>
''' Without a worker, Refresh still updates its timestamp but reports nothing.
''' </summary>
Friend Sub New(Optional vbgwCrosswordCreate As BackgroundWorker = Nothing)
 mbgwCrosswordCreate = vbgwCrosswordCreate
 mstrResultMsg = ""
 mdtmLastRefresh = Now
End Sub

Friend Sub Dispose()
End Sub

Friend Sub Reset()
End Sub

Friend Sub Refresh(vblnForceRefresh As Boolean)
 ' A call 15 ms after the last report returns early, while one at 25 ms, or any forced call, goes
 ' on.
 If Not vblnForceRefresh AndAlso Now.Subtract(mdtmLastRefresh).TotalMilliseconds < mdblREFRESH_INTERVAL_MIN_msec Then
  Exit Sub
 End If
 mdtmLastRefresh = Now
 ' The percentage is always 0, so the receiver reads progress from this object's fields.
 If Not mbgwCrosswordCreate Is Nothing Then mbgwCrosswordCreate.ReportProgress(0, Me)
End Sub

End Class
