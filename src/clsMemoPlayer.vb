' Keeps per-player names, scoreboard label texts, button visibility, time sums and the
' current-player index for up to mintM_PLAYER players. GetFromFrm copies the labels from uctMemo
' into the arrays, Save writes them, Load or LoadVT2 read them back, and SetToFrm pushes them onto
' the form. Save writes the player count, which the loaders store as mintMPlayerInFile and use to
' read exactly that many blocks, keeping only the first mintM_PLAYER. During play, SetNextPlayer
' cycles the turn, AddTimeForCurPlayer adds time to that player, and GivePoints books results.
Option Strict Off
Option Explicit On

Friend Class clsMemoPlayer

  Friend mstrPlayerName() As String

  'Corresponding member in off screen form
  Friend mstrLblNameText() As String
  Friend mstrLblFoundText() As String
  Friend mstrLblPointsText() As String
  Friend mblnCmdPlayerVis() As Boolean

  'Index of player in array
  Friend mintCurPlayer As Integer
  'The time the player took in hundredth seconds
  Friend mintTimeSumUser() As Integer

  'Number of dyn players on disk
  Private mintMPlayerInFile As Integer
  'Constant of Max Number of players
  Private mintM_PLAYER As Integer

  ''' <summary>
  ''' Leaves mintM_PLAYER at 0, so every per-player loop runs no iterations.
  ''' </summary>
  Private Sub New()

    ReDim mstrPlayerName(3)
    ReDim mstrLblNameText(4)
    ReDim mstrLblFoundText(4)
    ReDim mstrLblPointsText(4)
    ReDim mblnCmdPlayerVis(4)
    ReDim mintTimeSumUser(3)

  End Sub
  ''' <summary>
  ''' Names and times hold indexes 0 to 3 and label arrays 0 to 4, while loops go up to vshoM_PLAYER
  ''' - 1, so a value above 4 indexes past the name array.
  ''' </summary>
  Friend Sub New(ByVal vshoM_PLAYER As Short)

    ReDim mstrPlayerName(3)
    ReDim mstrLblNameText(4)
    ReDim mstrLblFoundText(4)
    ReDim mstrLblPointsText(4)
    ReDim mblnCmdPlayerVis(4)
    ReDim mintTimeSumUser(3)

    mintM_PLAYER = vshoM_PLAYER

  End Sub
  Friend Sub GetFromFrm(ByVal frm As uctMemo)

    Dim I As Integer

    For I = 0 To mintM_PLAYER - 1

      'off screen frm values
      mstrLblNameText(I) = frm.lblName(I).Text
      mstrLblFoundText(I) = frm.lblFound(I).Text
      mstrLblPointsText(I) = frm.lblPoints(I).Text
      mblnCmdPlayerVis(I) = frm.cmdPlayer(I).Visible
    Next I

  End Sub
  Friend Sub SetToFrm(ByVal frm As uctMemo)

    Dim I As Integer
    ' The bound is the count read from file, not mintM_PLAYER, so nothing is set before a load has
    ' run; the extra check skips stored players beyond capacity.
    For I = 0 To mintMPlayerInFile - 1
      If I < mintM_PLAYER Then
        'off screen frm values
        frm.lblName(I).Text = mstrLblNameText(I)
        frm.lblFound(I).Text = mstrLblFoundText(I)
        frm.lblPoints(I).Text = mstrLblPointsText(I)
        ' PlayerVisible receives the negation of the stored button visibility.
        frm.PlayerVisible(I, Not mblnCmdPlayerVis(I))
      End If
    Next I

  End Sub
  Friend Sub AddTimeForCurPlayer(ByVal vintNHundredth As Integer)

    ' The index comes from mintCurPlayer as left by SetNextPlayer or the loaders.
    mintTimeSumUser(mintCurPlayer) += vintNHundredth

  End Sub
  Friend Sub SetNextPlayer()

    mintCurPlayer = mintCurPlayer + 1
    ' Wraps around: with three players, 2 goes to 3, which is then reset to 0.
    If mintCurPlayer > mintM_PLAYER - 1 Then mintCurPlayer = 0

  End Sub

  ''' <summary>
  ''' Writes statistics only for a named player with vintFound above 0, and never for names starting
  ''' with "$". Each call books the player at once and saves him: the logged-in user on gUser in
  ''' memory, so that its next save keeps the result, any other player on the user loaded from his file.
  ''' </summary>
  Friend Sub GivePoints(ByVal vintIPlayer As Integer, ByVal vintFound As Integer, ByVal vintPoints As Integer, ByVal vUnitOpt As clsUnitOpt)
    Dim objUser As clsUser

    If Not String.IsNullOrEmpty(mstrPlayerName(vintIPlayer)) And vintFound > 0 Then
      If Not StrBeginsWith(mstrPlayerName(vintIPlayer), "$", True) Then
        If mstrPlayerName(vintIPlayer) = gUser.Shortcut Then objUser = gUser Else objUser = New clsUser(gInstallInfo, mstrPlayerName(vintIPlayer), False, False)
        objUser.AddToStat(1, mintTimeSumUser(vintIPlayer), vintFound, 0, vintPoints, True, _
                          vUnitOpt.mblnHasCont1, vUnitOpt.IsExam, _
                          vUnitOpt.mblnHapiUse, _
                          vUnitOpt.mblnThisIsTutUnit, _
                          vUnitOpt.meintTrainType)
        SaveUser(objUser)
      End If
    End If
  End Sub

  Friend Sub Save(ByVal swr As System.IO.StreamWriter)

    Dim I As Integer

    ' Each player takes six lines, followed by one line for the current player; Load reads back
    ' exactly this layout.
    swr.WriteLine(DataStr(mintM_PLAYER))
    For I = 0 To mintM_PLAYER - 1
      swr.WriteLine(IOText(mstrPlayerName(I)))
      swr.WriteLine(IOText(mstrLblNameText(I)))
      swr.WriteLine(IOText(mstrLblFoundText(I)))
      swr.WriteLine(IOText(mstrLblPointsText(I)))
      swr.WriteLine(DataStr(mintTimeSumUser(I)))
      swr.WriteLine(DataStr(mblnCmdPlayerVis(I)))
    Next I
    swr.WriteLine(DataStr(mintCurPlayer))

  End Sub
  Friend Sub LoadVT2(ByVal vintNFile As Integer)

    Dim I As Integer
    Dim intSeconds As Integer
    Dim strPlayerName As String = ""
    Dim strLblNameText As String = ""
    Dim strLblFoundText As String = ""
    Dim strLblPointsText As String = ""
    Dim strCmdPlayerVis As String = ""

    Input(vintNFile, mintMPlayerInFile)

    ' All six fields are read for every stored player, even past capacity, so the file position
    ' stays aligned for the next value.
    For I = 0 To mintMPlayerInFile - 1
      Input(vintNFile, strPlayerName)
      Input(vintNFile, strLblNameText)
      Input(vintNFile, strLblFoundText)
      Input(vintNFile, strLblPointsText)
      Input(vintNFile, intSeconds)
      Input(vintNFile, strCmdPlayerVis)

      If I < mintM_PLAYER Then
        mstrPlayerName(I) = IOTextVT2Restore(strPlayerName)
        mstrLblNameText(I) = IOTextVT2Restore(strLblNameText)
        mstrLblFoundText(I) = IOTextVT2Restore(strLblFoundText)
        mstrLblPointsText(I) = IOTextVT2Restore(strLblPointsText)
        mintTimeSumUser(I) = intSeconds
        mblnCmdPlayerVis(I) = BlnOfStrVT2(strCmdPlayerVis)
      End If

    Next I

    Input(vintNFile, mintCurPlayer)

  End Sub
  Friend Sub Load(ByVal veintVersion As genuVersion, ByVal srd As System.IO.StreamReader)

    'reads the new values from file

    Dim I As Integer
    Dim intSeconds As Integer
    Dim strTrash As String = ""
    Dim blnTrash As Boolean

    Select Case veintVersion
      Case genuVersion.V1, genuVersion.V2
        UnexpectedCase("")
      Case Else
        ' If the line cannot be read, the count defaults to 0, so no player blocks are read and
        ' the next line is taken as the current player.
        mintMPlayerInFile = DataSho(srd.ReadLine(), 0)
        For I = 0 To mintMPlayerInFile - 1

          If I < mintM_PLAYER Then
            mstrPlayerName(I) = IOTextRestore(srd.ReadLine())
            mstrLblNameText(I) = IOTextRestore(srd.ReadLine())
            mstrLblFoundText(I) = IOTextRestore(srd.ReadLine())
            mstrLblPointsText(I) = IOTextRestore(srd.ReadLine())
            mintTimeSumUser(I) = DataInt(srd.ReadLine(), 0)
            mblnCmdPlayerVis(I) = DataBln(srd.ReadLine())
          Else
            strTrash = IOTextRestore(srd.ReadLine())
            strTrash = IOTextRestore(srd.ReadLine())
            strTrash = IOTextRestore(srd.ReadLine())
            strTrash = IOTextRestore(srd.ReadLine())
            intSeconds = DataInt(srd.ReadLine(), 0)
            blnTrash = DataBln(srd.ReadLine())
          End If

        Next I
        mintCurPlayer = DataSho(srd.ReadLine(), 0)
    End Select

  End Sub

End Class
