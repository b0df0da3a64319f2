''' <summary>
''' Holds the running counters of an audio conversion and writes them into the frmAudioConvert
''' dialog. Callers update the Friend fields, then call Invalidate inside loops, which redraws at
''' most about every half second, or Refresh to redraw at once; both share mdtmLastRefresh.
''' </summary>
Friend Class clsAudioConvertStatus

  ' Status an dem AudioConvert-Dialog anzeigen
  Private Const mdblREFRESH_INTERVAL_SEC As Double = 0.5

  Private mdtmStart As Date = Now
  ''' <summary>
  ''' Starting one second back makes the first Invalidate refresh immediately, since 1 &gt; 0.5.
  ''' </summary>
  Private mdtmLastRefresh As Date = Now.Subtract(New TimeSpan(0, 0, 1)) ' vor 1 Sekunde

  Friend mstrSourcePathFile As String
  Friend mstrEntry As String
  Friend mintWavCount As Integer
  Friend mlngTotalSizeWAV_By As Long
  Friend mlngTotalSizeMP3_By As Long
  Friend msngTotalDuration_sec As Single

  Friend Sub Invalidate(ByVal frm As frmAudioConvert)
    ' Alle X Sekunden aktualisieren
    If Now.Subtract(mdtmLastRefresh).TotalSeconds > mdblREFRESH_INTERVAL_SEC Then
      Call Refresh(frm)
    End If
  End Sub

  Friend Sub Refresh(ByVal frm As frmAudioConvert)
    ' Seite sofort aktualisieren
    Call frm.picProgress.Invalidate()
    With frm
      .txtSourcePathFile.Text = mstrSourcePathFile
      .txtEntry.Text = mstrEntry
      .lblWavCount.Text = CultStr(mintWavCount, True)
      ' Elapsed time counts from when this object was created.
      .lblDuration.Text = CultDuration(CSng(Now.Subtract(mdtmStart).TotalSeconds))
      .lblTotalDuration.Text = CultDuration(msngTotalDuration_sec)
      .lblTotalSizeWav.Text = CultFileLength(mlngTotalSizeWAV_By)
      .lblTotalSizeMP3.Text = CultFileLength(mlngTotalSizeMP3_By)
      ' Lets the dialog repaint and react to a cancel during long loops.
      Call DoEvents(genuDoEventsReason.LongLoopGetCancel)
    End With
    ' Set after the update, so the throttle interval counts from the end of this refresh.
    mdtmLastRefresh = Now
  End Sub

End Class
