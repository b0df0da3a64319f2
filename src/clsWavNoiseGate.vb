''' <summary>
''' Turns noise-gate options, given in milliseconds and as fractions of full amplitude, into sample
''' counts and integer thresholds for one audio format, then checks that the settings fit together.
''' GetFromOpt clears all fields first, so on a -1 return the gate holds only partial values. The
''' clsWavFile overload passes on that file's sample rate and bit depth.
''' </summary>
Friend Class clsWavNoiseGate
  '
  Friend Const mdblSETTLING_TIME_MIN_DURATION_sec As Double = 0.07

  Friend mshoOpenHeight As Short
  Friend mintOpenWidth_smp As Integer
  Friend mintOpenBegin_smp As Integer
  Friend mintOpenEnd_smp As Integer

  Friend mshoCloseHeight As Short
  Friend mintCloseWidth_smp As Integer
  Friend mintCloseBegin_smp As Integer
  Friend mintCloseEnd_smp As Integer

  Friend mintSettlingTimeMinDuration_smp As Integer
  '
  '
  Friend Sub Clear()

    mshoOpenHeight = 0
    mintOpenWidth_smp = 0
    mintOpenBegin_smp = 0
    mintOpenEnd_smp = 0

    mshoCloseHeight = 0
    mintCloseWidth_smp = 0
    mintCloseBegin_smp = 0
    mintCloseEnd_smp = 0

    mintSettlingTimeMinDuration_smp = 0

  End Sub
  '
  Friend Function GetFromOpt(vOpt As clsWavCutOpt,
                             vintSamplesPerSec As Integer,
                             vshoBitsPerSample As Short) As Integer
    ' Returncode: 0 = Ok; -1 = Fehler aufgetreten

    Dim intSampleMax As Integer

    Call Clear()
    '
    Select Case vshoBitsPerSample
      Case 8
        ' 8-bit input also uses 32767 as full scale; any other bit depth returns -1.
        intSampleMax = 32767
      Case 16
        intSampleMax = 32767
      Case Else
        Call UnexpectedCase("")
        Return -1
    End Select

    ' A fraction of 0.1 gives 3277 after rounding. Times use the sample rate: 50 ms at 44100 Hz
    ' gives 2205 samples.
    mshoOpenHeight = CShort(vOpt.msngGateOpenHeight * intSampleMax)
    mintOpenWidth_smp = CInt(vOpt.mintGateOpenWidth_ms / 1000 * vintSamplesPerSec)
    mintOpenBegin_smp = CInt(vOpt.mintGateOpenBegin_ms / 1000 * vintSamplesPerSec)
    mintOpenEnd_smp = CInt(vOpt.mintGateOpenEnd_ms / 1000 * vintSamplesPerSec)

    mshoCloseHeight = CShort(vOpt.msngGateCloseHeight * intSampleMax)
    mintCloseWidth_smp = CInt(vOpt.mintGateCloseWidth_ms / 1000 * vintSamplesPerSec)
    mintCloseBegin_smp = CInt(vOpt.mintGateCloseBegin_ms / 1000 * vintSamplesPerSec)
    mintCloseEnd_smp = CInt(vOpt.mintGateCloseEnd_ms / 1000 * vintSamplesPerSec)
    '
    mintSettlingTimeMinDuration_smp = CInt(mdblSETTLING_TIME_MIN_DURATION_sec * vintSamplesPerSec)

      ' andere Kontrollen könnten folgen
      If mintCloseWidth_smp < mintCloseEnd_smp Then
        Call MsgBoxWithProgramTitle(Ty("Noise Gate: Die Einstellung 'Schließen bei Unterschreitung ... für x ms' darf nicht kleiner sein als die Einstellung 'Schließen im Intervall ... bis y ms'!§04232§"), MsgBoxStyle.OkOnly)
        Return -1
      End If

      ' Equal open and close thresholds pass this check.
      If mshoOpenHeight < mshoCloseHeight Then
        Call MsgBoxWithProgramTitle(Ty("Noise Gate: Die Einstellung 'Öffnen bei Überschreitung der Amplitude x' sollte nicht kleiner sein als die Einstellung 'Schließen bei Unterschreitung der Amplitude y'!§04233§"), MsgBoxStyle.OkOnly)
        Return -1
      End If
    '
    Return 0
    '
  End Function
  '
  Friend Function GetFromOpt(vOpt As clsWavCutOpt,
                           vWavFile As clsWavFile) As Integer

    Return GetFromOpt(vOpt, vWavFile.mintSamplesPerSec, vWavFile.mshoBitsPerSample)
    End Function
  '
  '
End Class
