''' <summary>
''' Works out where a sound file's samples land horizontally in a picture box, and keeps the numbers
''' that painters need for this. A constructor picks the shown time range from a sound file, a
''' recognition result, explicit times or none, and passes plain values to Initialize. Initialize
''' computes the canvas inside optional borders, the sample and time range, and the X span that
''' range takes within a total duration starting at an offset. The conversion functions then map
''' between pixel X, sample index and file time, either linearly over that span or through a speech
''' match's relative positions. Callers may narrow the Y band afterwards through the settable
''' bounds.
''' </summary>
Friend Class clsWavPaintArgs

  Private mpic As PictureBox

  Private mintClientWidth_px As Integer
  Private mintClientHeight_px As Integer
  Private mintBrdL_px As Integer
  Private mintBrdR_px As Integer
  Private mintBrdT_px As Integer
  Private mintBrdB_px As Integer

  Private mintCanvasWidth_px As Integer
  Private mintCanvasHeight_px As Integer

  ''' <summary>
  ''' The total duration spans the whole canvas width, and the offset says where the shown range
  ''' begins within it.
  ''' </summary>
  Private mdblTotalDuration_sec As Double
  Private mdblOffset_sec As Double

  Private mintPaintXMin_px As Integer
  Private mintPaintXMax_px As Integer
  Private mintPaintYMin_px As Integer
  Private mintPaintYMax_px As Integer

  Private mdblFileTimeMin_sec As Double
  Private mdblFileTimeMax_sec As Double
  Private mdblFileTime_sec As Double
  Private mintFileSampleMin As Integer
  Private mintFileSampleMax As Integer

  ''' <summary>
  ''' True when the shown range is only part of the file; set once in Initialize.
  ''' </summary>
  Private mblnPaintingPart As Boolean

  '=========================================================================
  Friend Sub New(pic As PictureBox, vblnBorder As Boolean, vdblTotalDuration_sec As Double, vdblOffset_sec As Double, vWavFile As clsWavFile, vHAPIResult As clsHAPIResult, Optional vsngPicHeightFac As Single = 0)

    ' With a recognition result, the shown range runs from its FileTimeMin_sec to its FileTimeMax_sec. Without
    ' a sound file, the sample rate is taken as 44100, so FileTimeMax_sec 2.0 gives samples 0 to
    ' 88199. With neither, the duration stays 0 and so does the X range.
    If Not vWavFile Is Nothing And Not vHAPIResult Is Nothing Then
      Initialize(pic, vblnBorder, vdblTotalDuration_sec, vdblOffset_sec, vWavFile.Duration, vWavFile.mintSampleMax, vWavFile.mintSamplesPerSec, vHAPIResult.FileTimeMin_sec, vHAPIResult.FileTimeMax_sec, vsngPicHeightFac)
    ElseIf Not vWavFile Is Nothing Then
      ' With a sound file alone, -1 for both times makes Initialize show the whole file.
      Initialize(pic, vblnBorder, vdblTotalDuration_sec, vdblOffset_sec, vWavFile.Duration, vWavFile.mintSampleMax, vWavFile.mintSamplesPerSec, -1, -1, vsngPicHeightFac)
    ElseIf Not vHAPIResult Is Nothing AndAlso Not vHAPIResult.NothingRecognized Then
      With vHAPIResult
        Const csngFreq As Single = 44100
        Initialize(pic, vblnBorder, vdblTotalDuration_sec, vdblOffset_sec, .FileTimeMax_sec, CInt(.FileTimeMax_sec * csngFreq) - 1, CInt(csngFreq), .FileTimeMin_sec, vHAPIResult.FileTimeMax_sec, vsngPicHeightFac)
      End With
    Else
      Initialize(pic, vblnBorder, vdblTotalDuration_sec, vdblOffset_sec, 0, 0, 44100, -1, -1, vsngPicHeightFac)
    End If

  End Sub

  '=========================================================================
  Friend Sub New(pic As PictureBox, vblnBorder As Boolean, vdblTotalDuration_sec As Double, vdblOffset_sec As Double, vWavFile As clsWavFile, Optional vdblFileTimeMin_sec As Double = -1, Optional vdblFileTimeMax_sec As Double = -1)

    ' Needs a sound file, because its members are read without a check; the -1 defaults select the
    ' whole file, as in Initialize.
    Initialize(pic, vblnBorder, vdblTotalDuration_sec, vdblOffset_sec, vWavFile.Duration, vWavFile.mintSampleMax, vWavFile.mintSamplesPerSec, vdblFileTimeMin_sec, vdblFileTimeMax_sec)

  End Sub

  '=========================================================================
  Private Sub Initialize(pic As PictureBox, vblnBorder As Boolean, vdblTotalDuration_sec As Double, vdblOffset_sec As Double, vdblWavFileDuration As Double, vintWavFileSampleMax As Integer, vintWavFileSamplesPerSec As Integer, Optional vdblFileTimeMin_sec As Double = -1, Optional vdblFileTimeMax_sec As Double = -1, Optional vsngPicHeightFac As Single = 0)

    ' The picture box is used here only for its size; every later value derives from the client
    ' rectangle read next.
    mpic = pic

    mintClientWidth_px = mpic.ClientRectangle.Width
    mintClientHeight_px = mpic.ClientRectangle.Height
    ' A positive factor replaces the real height with one derived from the width, e.g. width 400
    ' and factor 0.25 give 100 pixels.
    If vsngPicHeightFac > 0 Then mintClientHeight_px = CInt(mintClientWidth_px * vsngPicHeightFac)

    ' Without a border all four widths stay 0, so the canvas equals the client area.
    If vblnBorder Then
      mintBrdL_px = Pix(1)
      mintBrdR_px = Pix(1)
      mintBrdT_px = Pix(1)
      mintBrdB_px = Pix(1)
    End If

    ' Borders can leave these at zero or below, which CanvasTooSmall reports.
    mintCanvasWidth_px = mintClientWidth_px - mintBrdL_px - mintBrdR_px
    mintCanvasHeight_px = mintClientHeight_px - mintBrdT_px - mintBrdB_px

    mintPaintYMin_px = mintBrdT_px
    mintPaintYMax_px = mintBrdT_px + mintCanvasHeight_px

    mdblTotalDuration_sec = vdblTotalDuration_sec
    mdblOffset_sec = vdblOffset_sec

    ' A start time of zero or below, including the -1 default, means the range begins at sample 0.
    If vdblFileTimeMin_sec <= 0 Then

      mdblFileTimeMin_sec = 0
      mintFileSampleMin = 0

    Else

      mdblFileTimeMin_sec = vdblFileTimeMin_sec
      mintFileSampleMin = CInt(mdblFileTimeMin_sec * vintWavFileSamplesPerSec)

    End If


    ' A negative end, or one before the start, falls back to the whole file's duration and last
    ' sample.
    If vdblFileTimeMax_sec < 0 Or vdblFileTimeMax_sec < vdblFileTimeMin_sec Then

      mdblFileTimeMax_sec = vdblWavFileDuration
      mintFileSampleMax = vintWavFileSampleMax

    Else

      mdblFileTimeMax_sec = vdblFileTimeMax_sec
      mintFileSampleMax = CInt(mdblFileTimeMax_sec * vintWavFileSamplesPerSec)

    End If

    ' Any range that does not run from sample 0 to the file's last sample counts as a part.
    mblnPaintingPart = Not mintFileSampleMin = 0 Or Not mintFileSampleMax = vintWavFileSampleMax

    mdblFileTime_sec = mdblFileTimeMax_sec - mdblFileTimeMin_sec

    ' With no total duration given, the shown range alone fills the canvas.
    If mdblTotalDuration_sec <= 0 Then mdblTotalDuration_sec = mdblFileTime_sec

    ' Leaves the X range at 0 instead of dividing by a zero duration.
    If mdblTotalDuration_sec = 0 Then Exit Sub

    ' Pixels per second are (canvas width - 1) / total duration. Example: canvas 1001 wide, total
    ' 10 s, offset 2 s and range 3 s give XMin = left border + 200 and XMax = XMin + 300.
    mintPaintXMin_px = mintBrdL_px + CInt((mintCanvasWidth_px - 1) / mdblTotalDuration_sec * mdblOffset_sec)
    mintPaintXMax_px = mintPaintXMin_px + CInt((mintCanvasWidth_px - 1) / mdblTotalDuration_sec * mdblFileTime_sec)

  End Sub

  '===========================================================================
  Friend Sub Dispose()


    ' Drops only the picture box reference; the computed values stay readable.
    mpic = Nothing

  End Sub

  ''' <summary>
  ''' This program paints for the screen, never for the cutting device (CDev).
  ''' </summary>
  Friend ReadOnly Property CalledForDevice As Boolean
    Get
      Return False
    End Get
  End Property

  ''' <summary>
  ''' Amplitude drawn at full height when a picture is not maximized: the full scale of a 16-bit
  ''' sample, with or without the cutting device's filter.
  ''' </summary>
  Friend ReadOnly Property MinFilteredMaxForCutDevice As Integer
    Get
      Return Short.MaxValue
    End Get
  End Property

  ''' <summary>
  ''' Same full 16-bit scale as the filtered variant, so screen painting treats both alike.
  ''' </summary>
  Friend ReadOnly Property MinUnfilteredMaxForCutDevice As Integer
    Get
      Return Short.MaxValue
    End Get
  End Property

  Friend ReadOnly Property PaintingPart As Boolean
    Get
      PaintingPart = mblnPaintingPart
    End Get
  End Property

  Friend ReadOnly Property FileSampleMin As Integer
    Get
      FileSampleMin = mintFileSampleMin
    End Get
  End Property


  Friend ReadOnly Property FileSampleMax As Integer
    Get
      FileSampleMax = mintFileSampleMax
    End Get
  End Property

  Friend ReadOnly Property FileTimeMin_sec As Double
    Get
      FileTimeMin_sec = mdblFileTimeMin_sec
    End Get
  End Property

  Friend ReadOnly Property FileTimeMax_sec As Double
    Get
      FileTimeMax_sec = mdblFileTimeMax_sec
    End Get
  End Property

  Friend ReadOnly Property FileTime_sec As Double
    Get
      FileTime_sec = mdblFileTime_sec
    End Get
  End Property

  Friend ReadOnly Property CanvasWidth_px As Integer
    Get
      Return mintCanvasWidth_px
    End Get
  End Property

  Friend ReadOnly Property CanvasHeight_px As Integer
    Get
      Return mintCanvasHeight_px
    End Get
  End Property

  Friend ReadOnly Property CanvasTooSmall As Boolean
    Get
      ' Borders wider than the client area make the canvas empty or negative; callers can check
      ' this before painting.
      Return CanvasWidth_px <= 0 Or CanvasHeight_px <= 0
    End Get
  End Property

  Friend ReadOnly Property PaintXMin_px As Integer
    Get
      Return mintPaintXMin_px
    End Get
  End Property

  Friend ReadOnly Property PaintXMax_px As Integer
    Get
      Return mintPaintXMax_px
    End Get
  End Property

  Friend ReadOnly Property PaintWidth_px As Integer
    Get
      Return mintPaintXMax_px - mintPaintXMin_px
    End Get
  End Property

  ''' <summary>
  ''' Settable so callers can narrow the vertical band; PaintHeight_px follows from both bounds.
  ''' </summary>
  Friend Property PaintYMin_px As Integer
    Get
      Return mintPaintYMin_px
    End Get
    Set(value As Integer)
      mintPaintYMin_px = value
    End Set
  End Property


  Friend Property PaintYMax_px As Integer
    Get
      Return mintPaintYMax_px
    End Get
    Set(value As Integer)
      mintPaintYMax_px = value
    End Set
  End Property

  Friend ReadOnly Property PaintHeight_px As Integer
    Get
      Return mintPaintYMax_px - mintPaintYMin_px
    End Get
  End Property

  Friend Function SampleOfPaintX(vintPosX_px As Integer, Optional vSpeechMatch As clsSpeechMatch = Nothing, Optional vintSamplesPerSec As Integer = 0) As Integer

    ' A zero-width span maps every X to the first shown sample.
    If mintPaintXMax_px = mintPaintXMin_px Then Return mintFileSampleMin

    If vSpeechMatch Is Nothing Or vintSamplesPerSec = 0 Then

      ' Linear map. Example: XMin 100, XMax 300 and samples 0 to 44100; X 200 gives 0 + 0.5 *
      ' 44100 = 22050.
      Return mintFileSampleMin + CInt((vintPosX_px - mintPaintXMin_px) / (mintPaintXMax_px - mintPaintXMin_px) * (mintFileSampleMax - mintFileSampleMin))

    Else

      ' The relative position within the span goes to the speech match, which returns a file time;
      ' the sample is that time times the given rate, with no FileSampleMin offset added.
      Dim dblFileTimeUser As Double = vSpeechMatch.FileTimeUserOfPos(CSng((vintPosX_px - mintPaintXMin_px) / (mintPaintXMax_px - mintPaintXMin_px)))
      Return CInt(dblFileTimeUser * vintSamplesPerSec)

    End If

  End Function

  Friend Function PaintXOfSample(vintSample As Integer, Optional vSpeechMatch As clsSpeechMatch = Nothing, Optional vintSamplesPerSec As Integer = 0) As Integer

    ' An empty sample range maps every sample to the left edge.
    If mintFileSampleMax = mintFileSampleMin Then Return mintPaintXMin_px

    If vSpeechMatch Is Nothing Or vintSamplesPerSec = 0 Then

      ' Inverse of SampleOfPaintX: with the same numbers, sample 22050 gives X 200.
      Return mintPaintXMin_px + CInt((vintSample - mintFileSampleMin) / (mintFileSampleMax - mintFileSampleMin) * (mintPaintXMax_px - mintPaintXMin_px))

    Else

      ' The sample becomes seconds through the given rate; the speech match returns a relative
      ' position, which is scaled across the paint width.
      Dim dblPos As Double = vSpeechMatch.PosOfFileTimeUser(CSng(vintSample / vintSamplesPerSec))
      Return mintPaintXMin_px + CInt(dblPos * (mintPaintXMax_px - mintPaintXMin_px))

    End If

  End Function

  Friend Function PaintXOfFileTime(vdblFileTime_sec As Double, Optional vSpeechMatch As clsSpeechMatch = Nothing) As Integer

    ' Works like PaintXOfSample but in seconds; with a speech match no sample rate is needed,
    ' because the time goes in directly.
    If mdblFileTimeMax_sec = mdblFileTimeMin_sec Then Return mintPaintXMin_px

    If vSpeechMatch Is Nothing Then

      Return mintPaintXMin_px + CInt((vdblFileTime_sec - mdblFileTimeMin_sec) / (mdblFileTimeMax_sec - mdblFileTimeMin_sec) * (mintPaintXMax_px - mintPaintXMin_px))

    Else

      Dim dblPos As Double = vSpeechMatch.PosOfFileTimeUser(vdblFileTime_sec)
      Return mintPaintXMin_px + CInt(dblPos * (mintPaintXMax_px - mintPaintXMin_px))

    End If

  End Function

End Class
