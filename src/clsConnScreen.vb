' Holds the stored state of one screen: four connection values, a minimum and maximum extraction
' count, three text fields, and a progress and a mark value. SetAll fills it for a new screen with
' empty link texts and zero progress and mark, while Clear zeroes everything. Save writes one line
' per field that Load reads back in the same order, and LoadVT2 reads the same fields from a
' legacy file number.
Option Strict On

Friend Class clsConnScreen

  Friend mshoConQuR As Integer                 'Anfangsverbindung Fragen Read
  Friend mshoConQuW As Integer                 'Anfangsverbindung Fragen Write
  Friend mshoConAnR As Integer                 'Anfangsverbindung Antworten Read
  Friend mshoConAnW As Integer                 'Anfangsverbindung Antworten Write
  Friend mintHalfExtMin As Integer             'minimale Halbmenge, die bei einem erneuten Bearbeiten dieses Feldes zu extrahieren ist
  Friend mintHalfExtMax As Integer             'maximale Halbmenge, die bei einem erneuten Bearbeiten dieses Feldes zu extrahieren ist
  Friend mstrLinkLrSum As String

  Friend mstrPicOfHalfSum As String            'zufällig ausgewählte Teilmenge, die der aktuellen Halbmenge zugeordnet wird und nur als Anzeige gilt

  Friend mstrCorrectLinkSum As String          'Verbindungen innerhalb einer Bildeinheit

  Friend mshoProgress As Short
  Friend mshoMark As Short

  Friend Sub Clear()

    mshoConQuR = 0
    mshoConQuW = 0
    mshoConAnR = 0
    mshoConAnW = 0
    mintHalfExtMin = 0
    mintHalfExtMax = 0
    mstrLinkLrSum = ""
    mstrPicOfHalfSum = ""
    mstrCorrectLinkSum = ""
    mshoProgress = 0
    mshoMark = 0

  End Sub

  ''' <summary>
  ''' Both link texts, progress and mark are reset, so a screen object reused by the list starts
  ''' without earlier values.
  ''' </summary>
  Friend Sub SetAll(ByVal vintConQuR As Integer, ByVal vintConQuW As Integer, ByVal vintConAnR As Integer, ByVal vintConAnW As Integer, ByVal vintHalfExtMin As Integer, ByVal vintHalfExtMax As Integer, ByVal vstrPicOfHalfSum As String)

    mshoConQuR = vintConQuR
    mshoConQuW = vintConQuW
    mshoConAnR = vintConAnR
    mshoConAnW = vintConAnW
    mintHalfExtMin = vintHalfExtMin
    mintHalfExtMax = vintHalfExtMax
    mstrLinkLrSum = ""
    mstrPicOfHalfSum = vstrPicOfHalfSum
    mstrCorrectLinkSum = ""
    mshoProgress = 0
    mshoMark = 0

  End Sub

  ''' <summary>
  ''' Clear runs first so mstrCorrectLinkSum stays empty for data versions below 20029, whose
  ''' records have one text field fewer.
  ''' </summary>
  Friend Sub LoadVT2(ByVal vintNFile As Integer, ByVal vintDataVersionDummy As Integer)

    Dim strTmp As String = ""

    'VT2 kann nur ein neues Format ansteuern

    Call Clear()
    Input(vintNFile, mshoConQuR)
    Input(vintNFile, mshoConQuW)
    Input(vintNFile, mshoConAnR)
    Input(vintNFile, mshoConAnW)
    Input(vintNFile, mintHalfExtMin)
    Input(vintNFile, mintHalfExtMax)

    ' Text values are read into a temporary and passed through IOTextVT2Restore before being
    ' stored.
    Input(vintNFile, strTmp)
    mstrLinkLrSum = IOTextVT2Restore(strTmp)

    Input(vintNFile, strTmp)
    mstrPicOfHalfSum = IOTextVT2Restore(strTmp)

    If vintDataVersionDummy >= 20029 Then
      Input(vintNFile, strTmp)
      mstrCorrectLinkSum = IOTextVT2Restore(strTmp)
    End If

    Input(vintNFile, mshoProgress)
    Input(vintNFile, mshoMark)

  End Sub

  ''' <summary>
  ''' Eleven lines in a fixed order; Load reads them back in exactly this order, so adding or moving
  ''' a field needs the same change in both.
  ''' </summary>
  Friend Sub Save(ByVal swr As System.IO.StreamWriter)

    swr.WriteLine(DataStr(mshoConQuR))
    swr.WriteLine(DataStr(mshoConQuW))
    swr.WriteLine(DataStr(mshoConAnR))
    swr.WriteLine(DataStr(mshoConAnW))
    swr.WriteLine(DataStr(mintHalfExtMin))
    swr.WriteLine(DataStr(mintHalfExtMax))
    swr.WriteLine(IOText(mstrLinkLrSum))
    swr.WriteLine(IOText(mstrPicOfHalfSum))
    swr.WriteLine(IOText(mstrCorrectLinkSum))
    swr.WriteLine(DataStr(mshoProgress))
    swr.WriteLine(DataStr(mshoMark))

  End Sub

  Friend Sub Load(ByVal veintVersion As genuVersion, ByVal srd As System.IO.StreamReader)

    ' Versions V1 and V2 are reported through UnexpectedCase and nothing is read from the stream.
    Select Case veintVersion
      Case genuVersion.V1, genuVersion.V2
        Call UnexpectedCase("")
      Case Else
        Call Clear()
        mshoConQuR = DataSho(srd.ReadLine, 0)
        mshoConQuW = DataSho(srd.ReadLine, 0)
        mshoConAnR = DataSho(srd.ReadLine, 0)
        mshoConAnW = DataSho(srd.ReadLine, 0)
        mintHalfExtMin = DataInt(srd.ReadLine, 0)
        mintHalfExtMax = DataInt(srd.ReadLine, 0)
        mstrLinkLrSum = IOTextRestore(srd.ReadLine)
        mstrPicOfHalfSum = IOTextRestore(srd.ReadLine)
        mstrCorrectLinkSum = IOTextRestore(srd.ReadLine)
        mshoProgress = DataSho(srd.ReadLine, 0)
        mshoMark = DataSho(srd.ReadLine, 0)
    End Select

  End Sub

End Class
