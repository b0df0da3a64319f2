' Keeps a highscore list ordered by score and reads and writes it as line-based text. Entries
' occupy indices 1 through mintNEntry of mEntry and leave index 0 unused. Every Add and Load
' re-sorts that range so the highest score comes first. The file holds two header lines, then the
' entry count, then six lines per entry; clsHighscoreEntry.Save writes those lines and its loading
' constructor reads them back in the same order.
Imports System.IO

Namespace BreakOut

#Region "Highscore"

  Friend Class clsHighscore

    Friend mEntry() As clsHighscoreEntry
    Friend mintNEntry As Integer 'last index

#Region "Init"

    Friend Sub New()
      'nothing
    End Sub

    Friend Sub New(ByVal srd As StreamReader, ByVal vintFileVersion As Integer)
      Load(srd, vintFileVersion)
    End Sub

#End Region


#Region "Add"

    ''' <summary>
    ''' Increments the count first, so the new entry lands at index mintNEntry, and the array grows
    ''' only when that index is past its end. From an empty list, mintNEntry goes from 0 to 1,
    ''' mEntry is redimensioned to bounds 0..1, and the entry is stored at 1.
    ''' </summary>
    Friend Sub Add(ByVal vEntry As clsHighscoreEntry)
      mintNEntry += 1
      If mEntry Is Nothing OrElse mintNEntry >= mEntry.Length Then
        ReDim Preserve mEntry(mintNEntry)
      End If
      mEntry(mintNEntry) = vEntry
      Sort()
    End Sub

    ''' <summary>
    ''' Builds display text for at most vintNEntryMax top entries, or returns an empty string when
    ''' there are none. Each score is left-padded with spaces to ten characters: a four-character
    ''' score gets six spaces, and one of ten or more characters gets none.
    ''' </summary>
    Default Friend ReadOnly Property ToText(ByVal vintNEntryMax As Integer) As String
      Get
        If mintNEntry = 0 Then Return ""
        Dim EI As Integer
        Dim Entry As clsHighscoreEntry, strScore As String
        Dim sb As New Text.StringBuilder

        sb.AppendLine("HIGHSCORE")
        sb.AppendLine()
        For EI = 1 To MinInt(mintNEntry, vintNEntryMax)
          Entry = mEntry(EI)
          strScore = CultStr(Entry.mdblScore, 0, True)
          strScore = New String(" "c, MaxInt(10 - strScore.Length, 0)) & strScore
          sb.AppendLine(Tx("~1 points - ~2", strScore, Entry.mstrPlayerName))
        Next EI

        Return sb.ToString
      End Get
    End Property

#End Region

#Region "Save / Load"

    ''' <summary>
    ''' Only resets the count; the array keeps its old entries, which Add then overwrites from index
    ''' 1 onward.
    ''' </summary>
    Friend Sub Clear()
      mintNEntry = 0
    End Sub

    ''' <summary>
    ''' Creates any needed folders, overwrites the file and writes the two header lines before the
    ''' list itself; errors are reported through ErrorMsg rather than thrown to the caller.
    ''' </summary>
    Friend Sub Save(ByVal vstrPF As String)
      Dim fil As FileStream = Nothing
      Dim swr As StreamWriter = Nothing
      Try
        CreateDirTree(vstrPF, True)
        fil = New FileStream(vstrPF, FileMode.Create, FileAccess.Write, FileShare.None)
        swr = New StreamWriter(fil, gencIO)
        swr.WriteLine(DataStr(10000)) 'space
        swr.WriteLine(DataStr(40050))
        Save(swr)
      Catch ex As Exception
        ErrorMsg(genuErrorLevel.High, ex, vstrPF, "")
      Finally
        SecureClose(swr, fil)
      End Try
      SecureClose(swr, fil)
    End Sub

    Friend Sub Save(ByVal swr As StreamWriter)
      Dim EI As Integer
      swr.WriteLine(DataStr(mintNEntry))
      For EI = 1 To mintNEntry
        mEntry(EI).Save(swr)
      Next EI
    End Sub

    ''' <summary>
    ''' Returns 0 when the file is missing (after emptying the list) or when it loads cleanly.
    ''' Returns -1 on any exception or when the first header line holds a number above 40050.
    ''' Finally closes the reader and stream on every path, including the early Return.
    ''' </summary>
    Friend Function Load(ByVal vstrPF As String) As Integer 'gives errorcode (<0) or 0 if success
      If Not FileExists(vstrPF) Then Clear() : Return 0
      Dim fil As FileStream = Nothing
      Dim srd As StreamReader = Nothing

      Dim Result As Integer = -1
      Try
        fil = New FileStream(vstrPF, FileMode.Open, FileAccess.Read, FileShare.Read)
        srd = New StreamReader(fil, gencIO)
        Dim intVersion As Integer
        Dim intFileVersion As Integer
        intVersion = DataInt(srd.ReadLine, 0)
        intFileVersion = DataInt(srd.ReadLine, 0)
        If intVersion > 40050 Then
          Return -1
        End If
        Load(srd, intFileVersion)
        Result = 0
      Catch ex As Exception
        Result = -1
      Finally
        SecureClose(srd, fil)
      End Try
      Return Result
    End Function

    Friend Sub Load(ByVal srd As StreamReader, ByVal vintFileVersion As Integer)
      Dim EI As Integer
      ' The count read here also sizes the array with bounds 0..count, keeping the 1-based layout;
      ' a count of 0 leaves the array as it was.
      mintNEntry = DataInt(srd.ReadLine, 0)
      If mintNEntry > 0 Then ReDim mEntry(mintNEntry)
      For EI = 1 To mintNEntry
        mEntry(EI) = New clsHighscoreEntry(srd)
      Next EI
      Sort()
    End Sub

    Friend Sub Sort()
      ' Sorts only indices 1..mintNEntry with the descending comparer; the remaining arguments go
      ' to clsSort as they stand.
      clsSort(Of clsHighscoreEntry).Sort(mEntry, 1, mintNEntry, New clsCompareByScore, Nothing, 0, 100)
    End Sub

#End Region

#Region "Inner class"

    Private Class clsCompareByScore
      Implements Collections.Generic.IComparer(Of clsHighscoreEntry)

      ''' <summary>
      ''' Reverses numeric order so that higher scores sort first. With x at 50 and y at 80 it
      ''' returns 1, which places y ahead of x; equal scores compare as 0.
      ''' </summary>
      Public Function Compare(ByVal x As clsHighscoreEntry, ByVal y As clsHighscoreEntry) As Integer Implements System.Collections.Generic.IComparer(Of clsHighscoreEntry).Compare
        If x.mdblScore < y.mdblScore Then Return 1
        If x.mdblScore > y.mdblScore Then Return -1
        Return 0
      End Function

    End Class

#End Region

  End Class

  Friend Class clsHighscoreEntry

    Friend mstrMapName As String
    Friend mintMapScreenCount As Integer
    Friend mstrPlayerName As String
    Friend mdblScore As Double
    Friend mdtmDateStarted As Date
    Friend mdtmDateFinished As Date

#Region "Init"

    Friend Sub New(ByVal vstrMapName As String, ByVal vintMapScreenCount As Integer, _
                    ByVal vstrPlayerName As String, ByVal vdblScore As Double, _
                    ByVal vdtmDataStarted As Date, ByVal vdtmDateFinished As Date)
      mstrMapName = vstrMapName
      mintMapScreenCount = vintMapScreenCount
      mstrPlayerName = vstrPlayerName
      mdblScore = vdblScore
      mdtmDateStarted = vdtmDataStarted
      mdtmDateFinished = vdtmDateFinished
    End Sub

    Friend Sub New(ByVal srd As StreamReader)
      Load(srd)
    End Sub

#End Region

#Region "Save / Load"

    ''' <summary>
    ''' Writes six lines in a fixed order that Load reads back one for one; changing only one side
    ''' would shift every later field and entry in the file.
    ''' </summary>
    Friend Sub Save(ByVal swr As StreamWriter)
      swr.WriteLine(IOText(mstrMapName))
      swr.WriteLine(DataStr(mintMapScreenCount))
      swr.WriteLine(IOText(mstrPlayerName))
      swr.WriteLine(DataStr(mdblScore))
      swr.WriteLine(DataStr(mdtmDateStarted))
      swr.WriteLine(DataStr(mdtmDateFinished))
    End Sub

    Private Sub Load(ByVal srd As StreamReader)
      mstrMapName = IOTextRestore(srd.ReadLine)
      mintMapScreenCount = DataInt(srd.ReadLine, 0)
      mstrPlayerName = IOTextRestore(srd.ReadLine)
      mdblScore = DataDbl(srd.ReadLine, 0)
      mdtmDateStarted = DataDtm(srd.ReadLine)
      mdtmDateFinished = DataDtm(srd.ReadLine)
    End Sub

#End Region


  End Class

#End Region


End Namespace
