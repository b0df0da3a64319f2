' Holds progress figures for the audio database run and copies them into the status form's
' controls. Callers update the Friend fields, then call Invalidate often, which throttles repaints
' to about two per second. Refresh fills the labels, estimates the end time and lets pending
' events run.
Option Strict Off
Option Explicit On

Friend Class clsAudioDatabaseStatus
	
	' VB6-Klasse zum Zwischenspeichern von Infos für das Statusfenster, deren Anzeige im
	' Eventhandler des Taktgebertimers erfolgen muss.
	
	Private Const mdblREFRESH_INTERVAL_SEC As Double = 0.5
	
	Private mdtmStart As Date
	Private mdtmLastRefresh As Date
	
	'Gespeicherte Werte:
	Friend mintWavCountTotal As Integer
	Friend mstrSourcePathFile As String
	Friend mstrDestFolderFile As String
	Friend mstrEntry As String
	Friend mintWavCount As Integer
	Friend mintTwinCount As Integer
	Friend mlngTotalSizeWAV_By As Long
	Friend mlngTotalSizeMP3_By As Long
	Friend msngTotalDuration_sec As Single
	
	Friend Sub New(ByVal vintWavCountTotal As Integer)
		mintWavCountTotal = vintWavCountTotal
		mdtmStart = Now
		' Set one second in the past so the very first Invalidate passes the 0.5 s check and
		' paints at once.
		mdtmLastRefresh = Now.Subtract(New TimeSpan(0, 0, 1))
	End Sub
	
	Friend Sub Invalidate(ByVal frm As frmAudioDatabase)
		
		' For example, a call 0.3 s after the last refresh is skipped, while one after 0.6 s
		' repaints.
		If Now.Subtract(mdtmLastRefresh).TotalSeconds > mdblREFRESH_INTERVAL_SEC Then
			' nur neu malen, wenn letzter Refresh > REFRESH_INTERVAL-Sekunden her
			
			Refresh(frm)
		End If
		
	End Sub
	
	Friend Sub Refresh(ByVal frm As frmAudioDatabase)
		
		Dim dblElapsed_sec As Double
		
		dblElapsed_sec = Now.Subtract(mdtmStart).TotalSeconds
		
		frm.picProgress.Invalidate()
		
		frm.txtSourcePathFile.Text = mstrSourcePathFile
		frm.txtDestFolderFile.Text = mstrDestFolderFile
		frm.txtEntry.Text = mstrEntry
		frm.lblWavCount.Text = CultStr(mintWavCount, True)
		frm.lblTwinCount.Text = CultStr(mintTwinCount, True)
		frm.lblDuration.Text = CultDuration(CSng(dblElapsed_sec))
		frm.lblTotalDuration.Text = CultDuration(msngTotalDuration_sec)
		frm.lblTotalSizeWav.Text = CultFileLength(mlngTotalSizeWAV_By)
		frm.lblTotalSizeMP3.Text = CultFileLength(mlngTotalSizeMP3_By)
		
		Dim dblDurationPerWav_sec As Double
		Dim dtmProspectiveEnd As Date
		If mintWavCountTotal > 0 And mintWavCount > 0 Then
			dblDurationPerWav_sec = dblElapsed_sec / mintWavCount
			' Linear estimate: 20 of 100 files in 40 s gives 2 s each, so the end is now plus 160
			' s.
			dtmProspectiveEnd = Now.AddSeconds((mintWavCountTotal - mintWavCount) * dblDurationPerWav_sec)
			frm.lblProspectiveEnd.Text = Tx(Ty("Voraussichtliches Ende der Berechnung: ~1 Uhr§07405§"), CultStrOfTime(dtmProspectiveEnd))
			frm.lblProspectiveEnd.Visible = True
		Else
			frm.lblProspectiveEnd.Visible = False
		End If
		
		DoEvents(genuDoEventsReason.LongLoopGetCancel)
		' Taken after DoEvents, so the interval counts from the end of this repaint.
		mdtmLastRefresh = Now
		
	End Sub
End Class
