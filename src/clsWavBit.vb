''' <summary>
''' Holds one segment of a speech recording that the noise gate cut out. It stores sample bounds
''' counted from the start of the recording, the same bounds in seconds, the four gate-transition
''' marks, the RMS of the gated core and a link to a vocabulary item. clsWavBits creates these while
''' it scans a file, and joins a range of them through CombineFromMinMax.
''' </summary>
Friend Class clsWavBit
  '
  '
  Friend mintSampleMin As Integer ' relativ zum Beginn der Sprachaufnahme
  Friend mintSampleMax As Integer
  ''' <summary>
  ''' The count includes both ends, so a bit with min 100 and max 199 has 200 samples.
  ''' </summary>
  Friend mintNSample As Integer  ' mintSampleMax - mintSampleMin + 1

  Friend mintNMainSample As Integer  ' Differenz zwischen Schließanfang und Öffnungsanfang des Noise-Gates
  Friend msngSecMin As Single
  Friend msngSecMax As Single
  Friend msngSecLen As Single

  Friend mintGateOpenBegin_smp As Integer
  Friend mintGateOpenEnd_smp As Integer
  Friend mintGateCloseBegin_smp As Integer
  Friend mintGateCloseEnd_smp As Integer
  Friend mintItemID As Integer  ' = 0: Zuordnung offen; > 0: bereits eingesprochene Vokabel; < 0: gelöscht

  ''' <summary>
  ''' Each sample's amplitude is divided by 32768 and squared, the squares are summed, and the sum
  ''' is divided by mintNMainSample rather than by mintNSample before the square root is taken.
  ''' </summary>
  Friend mdblMainRMS As Double

  Public Sub New()

  End Sub


  Friend Sub CopyFrom(vSource As clsWavBit)

    Me.mintSampleMin = vSource.mintSampleMin
    Me.mintSampleMax = vSource.mintSampleMax
    Me.mintNSample = vSource.mintNSample
    Me.mintNMainSample = vSource.mintNMainSample
    Me.msngSecMin = vSource.msngSecMin
    Me.msngSecMax = vSource.msngSecMax
    Me.msngSecLen = vSource.msngSecLen

    Me.mintGateOpenBegin_smp = vSource.mintGateOpenBegin_smp
    Me.mintGateOpenEnd_smp = vSource.mintGateOpenEnd_smp
    Me.mintGateCloseBegin_smp = vSource.mintGateCloseBegin_smp
    Me.mintGateCloseEnd_smp = vSource.mintGateCloseEnd_smp

    Me.mintItemID = vSource.mintItemID
    Me.mdblMainRMS = vSource.mdblMainRMS

  End Sub

  Friend Sub Clear()


    mintSampleMin = 0
    mintSampleMax = 0
    mintNSample = 0

    mintNMainSample = 0
    msngSecMin = 0
    msngSecMax = 0
    msngSecLen = 0

    mintGateOpenBegin_smp = 0
    mintGateOpenEnd_smp = 0
    mintGateCloseBegin_smp = 0
    mintGateCloseEnd_smp = 0

    mintItemID = 0
    mdblMainRMS = 0
  End Sub
  '
  Friend Function Caption(vAudioList As clsAudioList) As String
    ' Return the Item as a string to display in a list

    If mintItemID = 0 Then Return ""

    ' Negative IDs, like 0, show no text; only positive IDs are used as an index into
    ' vAudioList.mItem.
    If mintItemID < 0 Then Return ""

    Return vAudioList.mItem(mintItemID).mstrText
  End Function
  '
  Friend Sub CombineFromMinMax(vBitMin As clsWavBit,
                               vBitMax As clsWavBit)
    ' Creates one bit from one or 2 in the list

    With Me
      ' The start side comes from vBitMin and the end side from vBitMax. Seconds, RMS, item ID and
      ' mintNMainSample are not set here.
      .mintSampleMin = vBitMin.mintSampleMin
      .mintSampleMax = vBitMax.mintSampleMax
      .mintGateOpenBegin_smp = vBitMin.mintGateOpenBegin_smp
      .mintGateOpenEnd_smp = vBitMin.mintGateOpenEnd_smp
      .mintGateCloseBegin_smp = vBitMax.mintGateCloseBegin_smp
      .mintGateCloseEnd_smp = vBitMax.mintGateCloseEnd_smp
      .mintNSample = CInt(.mintSampleMax - .mintSampleMin + 1)  ' wav-Datei ist ebenso zusammenhängend
    End With

  End Sub

End Class
