' Keeps a list of clsConnScreen objects in mScreen, used from index 1 to mintNScreen, with
' mintMScreen as the highest index that holds an allocated object. The array only grows: Count,
' Add and the loaders extend it through ReDimScreen, while Clear only sets the used count to zero
' and leaves the objects for reuse. The four Set...Screen functions move mintNextScreen to the
' next, last, previous or first screen that is not finished and return whether one was found.
' Finished means a progress of 100 or more in View training or a running exam, and a mark of 100
' or more otherwise.
Option Strict On

Friend Class clsConnScreens

  Friend mScreen() As clsConnScreen

  Friend mintNScreen As Integer           'Group: Number of Clusters
  Friend mintNextScreen As Integer        'Number of next Cluster in Train
  ''' <summary>
  ''' -1 means no array slot has been allocated yet.
  ''' </summary>
  Friend mintMScreen As Integer = -1

  Friend Property Count() As Integer
    Get
      Count = mintNScreen
    End Get
    Set(ByVal value As Integer)
      ' Only growth reallocates; a smaller count keeps the objects beyond it in place.
      If value > mintMScreen Then
        Call ReDimScreen(value)
      End If
      mintNScreen = value
    End Set
  End Property

  ''' <summary>
  ''' mintNextScreen and the screen objects are left as they are.
  ''' </summary>
  Friend Sub Clear()

    mintNScreen = 0

  End Sub

  Friend Sub Add(ByVal vintConQuR As Integer, ByVal vintConQuW As Integer, ByVal vintConAnR As Integer, ByVal vintConAnW As Integer, ByVal vintHalfExtMin As Integer, ByVal vintHalfExtMax As Integer, ByVal vstrPicOfHalfSum As String)

    mintNScreen += 1
    If mintNScreen > mintMScreen Then
      Call ReDimScreen(mintNScreen)
    End If

    mScreen(mintNScreen).SetAll(vintConQuR, vintConQuW, vintConAnR, vintConAnW, vintHalfExtMin, vintHalfExtMax, vstrPicOfHalfSum)

  End Sub

  ''' <summary>
  ''' Slots from the old upper bound + 1 to the new one get fresh objects; on the first call that
  ''' includes index 0, which the loops here never reach.
  ''' </summary>
  Friend Sub ReDimScreen(ByVal vintNewDim As Integer)

    Dim lngNewDim As Integer             'neue Unterdimension
    Dim lngOldDim As Integer             'alte Unterdimension
    Dim lngPos As Integer                'Schleifenzähler

    If vintNewDim > mintMScreen Then
      lngNewDim = vintNewDim             'neue Unterdimension
      ReDim Preserve mScreen(lngNewDim)
      lngOldDim = mintMScreen + 1        'alte Unterdimension
      For lngPos = lngOldDim To lngNewDim  'neue Elemente zuweisen
        mScreen(lngPos) = New clsConnScreen
      Next
      mintMScreen = vintNewDim           'neue Obergrenze
    End If

  End Sub

  Friend Sub Save(ByVal swr As System.IO.StreamWriter)

    Dim lngTrain As Integer                    'Schleifenzähler

    swr.WriteLine(DataStr(mintNScreen))
    swr.WriteLine(DataStr(mintNextScreen))

    If mintNScreen > 0 Then
      For lngTrain = 1 To mintNScreen
        mScreen(lngTrain).Save(swr)
      Next
    End If

  End Sub

  ''' <summary>
  ''' The legacy layout stores the screens before mintNextScreen, while Load expects mintNextScreen
  ''' right after the count.
  ''' </summary>
  Friend Sub LoadVT2(ByVal vintNFile As Integer, ByVal vintDataVersionDummy As Integer)

    Dim lngTrain As Integer                    'Schleifenzähler
    Dim lngNTrain As Integer                   'Anz. Trains

    Input(vintNFile, lngNTrain)
    If lngNTrain <= 0 Then
      Call Clear()
    Else
      Count = lngNTrain
      For lngTrain = 1 To mintNScreen
        mScreen(lngTrain).LoadVT2(vintNFile, vintDataVersionDummy)
      Next
    End If
    Input(vintNFile, mintNextScreen)

  End Sub

  Friend Sub Load(ByVal veintVersion As genuVersion, ByVal srd As System.IO.StreamReader)

    Dim lngTrain As Integer  'Schleifenzähler
    Dim lngNScreen As Integer

    Select Case veintVersion
      Case genuVersion.V1, genuVersion.V2
        Call UnexpectedCase("")
      Case Else
        lngNScreen = DataInt(srd.ReadLine, 0)
        mintNextScreen = DataInt(srd.ReadLine, 0)
        If lngNScreen <= 0 Then
          Call Clear()
        Else
          Count = lngNScreen
          For lngTrain = 1 To mintNScreen
            mScreen(lngTrain).Load(veintVersion, srd)
          Next
        End If
    End Select

  End Sub

  ''' <summary>
  ''' Scanning starts after vintCurScreen and stops at mintNScreen; with marks 100, 40, 100 outside
  ''' View training and vintCurScreen 1, screen 2 is chosen and True returned.
  ''' </summary>
  Friend Function SetNextScreen(ByVal vintCurScreen As Integer, ByVal vintNScreen As Integer, ByVal vUnitOpt As clsUnitOpt) As Boolean

    Dim blnSuccess As Boolean

    ' If no later screen is open, mintNextScreen ends at mintNScreen and False is returned; when
    ' vintCurScreen is already at or past the end, mintNextScreen is not changed.
    If vintCurScreen < mintNScreen Then

      mintNextScreen = vintCurScreen
      Do While mintNextScreen < mintNScreen
        mintNextScreen += 1
        blnSuccess = False

        If vUnitOpt.meintTrainType = genuTT.View Or vUnitOpt.IsRunningExam Then
          blnSuccess = mScreen(mintNextScreen).mshoProgress < 100
        Else
          blnSuccess = mScreen(mintNextScreen).mshoMark < 100
        End If
        If blnSuccess Then
          Exit Do
        End If
      Loop
    End If
    Return blnSuccess

  End Function

  ''' <summary>
  ''' Scans downward from vintNScreen; if every screen is finished, mintNextScreen ends at 0.
  ''' </summary>
  Friend Function SetLastScreen(ByVal vintCurScreen As Integer, ByVal vintNScreen As Integer, ByVal vUnitOpt As clsUnitOpt) As Boolean

    Dim blnSuccess As Boolean

    mintNextScreen = vintNScreen
    Do While mintNextScreen >= 1

      blnSuccess = False

      If vUnitOpt.meintTrainType = genuTT.View Or vUnitOpt.IsRunningExam Then
        blnSuccess = mScreen(mintNextScreen).mshoProgress < 100
      Else
        blnSuccess = mScreen(mintNextScreen).mshoMark < 100
      End If
      If blnSuccess Then
        Exit Do
      End If
      mintNextScreen -= 1
    Loop

    Return blnSuccess

  End Function

  Friend Function SetPreviousScreen(ByVal vintCurScreen As Integer, ByVal vintNScreen As Integer, ByVal vUnitOpt As clsUnitOpt) As Boolean

    Dim blnSuccess As Boolean

    ' Nothing is searched from screen 1; otherwise the scan runs down to 1 and stops there with
    ' False if no earlier screen is open.
    If vintCurScreen > 1 Then

      mintNextScreen = vintCurScreen
      Do While mintNextScreen > 1
        mintNextScreen -= 1
        blnSuccess = False

        If vUnitOpt.meintTrainType = genuTT.View Or vUnitOpt.IsRunningExam Then
          blnSuccess = mScreen(mintNextScreen).mshoProgress < 100
        Else
          blnSuccess = mScreen(mintNextScreen).mshoMark < 100
        End If
        If blnSuccess Then
          Exit Do
        End If
      Loop
    End If
    Return blnSuccess

  End Function

  ''' <summary>
  ''' Scans upward from 1 to vintNScreen; if all are finished, mintNextScreen ends at vintNScreen +
  ''' 1.
  ''' </summary>
  Friend Function SetFirstScreen(ByVal vintCurScreen As Integer, ByVal vintNScreen As Integer, ByVal vUnitOpt As clsUnitOpt) As Boolean

    Dim blnSuccess As Boolean

    mintNextScreen = 1
    Do While mintNextScreen <= vintNScreen

      blnSuccess = False

      If vUnitOpt.meintTrainType = genuTT.View Or vUnitOpt.IsRunningExam Then
        blnSuccess = mScreen(mintNextScreen).mshoProgress < 100
      Else
        blnSuccess = mScreen(mintNextScreen).mshoMark < 100
      End If
      If blnSuccess Then
        Exit Do
      End If
      mintNextScreen += 1
    Loop

    Return blnSuccess

  End Function

End Class
