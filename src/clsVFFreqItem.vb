' Holds one entry of a word-frequency list: a word, its part of speech and a frequency value.
' Items are kept in a sorted array keyed by the word through SortValue. Each item is written and
' read as three text lines, in the order word, part of speech, frequency. The binary save and load
' members of the interface call UnexpectedCase instead of reading or writing data, so only the
' text form is usable.
Imports System.IO

Friend Class clsVFFreqItem
    Implements ISortedArrayItem(Of String)

    'Hier KEINE Objektverweise, sonst muss die Save-Routine neu geschrieben werden!

    Friend mstrWord As String
    Friend meintPOS As menuPOS
    Friend Enum menuPOS
        Unknown = -1
        Noun
        Verb
        AdjOrAdv
        Phrase
        Other
    End Enum
    Friend msngFreq As Single

    Public Sub New()
    End Sub

    Friend Sub New(ByVal vstrWord As String, ByVal veintPOS As menuPOS, ByVal vsngFreq As Single)
        mstrWord = vstrWord
        meintPOS = veintPOS
        msngFreq = vsngFreq
    End Sub
    ''' <summary>
    ''' Reads the item straight from the stream, so the reader must be positioned at the item's
    ''' first line; exactly three lines are consumed.
    ''' </summary>
    Friend Sub New(ByVal srd As StreamReader, ByVal vintFileVersion As Integer)
        Load(srd, vintFileVersion)
    End Sub

#Region "Sort Array"
    ''' <summary>
    ''' The word is the key by which the sorted array orders and finds items.
    ''' </summary>
    Friend Property SortValue() As String Implements ISortedArrayItem(Of String).SortValue
        Get
            Return mstrWord
        End Get
        Set(ByVal value As String)
            mstrWord = value
        End Set
    End Property
#End Region

    Public Overrides Function ToString() As String
        Return mstrWord
    End Function
    '----------------------------------------------------------------------------------------------
    '   DOKUMENT-Daten speichern (Save Document Data)
    '----------------------------------------------------------------------------------------------
    Friend Sub Save(ByVal swr As StreamWriter) Implements ISortedArrayItem(Of String).Save
        ' The part of speech is stored as the enum's integer value, which Load converts back.
        swr.WriteLine(IOText(mstrWord))
        swr.WriteLine(DataStr(CInt(meintPOS)))
        swr.WriteLine(DataStr(msngFreq))
    End Sub
    '----------------------------------------------------------------------------------------------
    '   DOKUMENT-Daten laden (Load Document Data)
    '   (srd nicht als Klammer-Reference, secure info)
    '----------------------------------------------------------------------------------------------
    Friend Sub Load(ByVal srd As StreamReader, ByVal vintFileVersion As Integer) Implements ISortedArrayItem(Of String).Load

        Dim intPOS As Integer

        ' Lines are read in the same order Save writes them; changing one side without the other
        ' would shift every later field and item in the file.
        mstrWord = IOTextRestore(srd.ReadLine)

        intPOS = DataInt(srd.ReadLine, 0)
        Try
            ' If the conversion of the stored integer fails, the part of speech falls back to
            ' Unknown.
            meintPOS = CType(intPOS, menuPOS)
        Catch ex As Exception
            meintPOS = menuPOS.Unknown
        End Try

        msngFreq = DataSng(srd.ReadLine, 0)
    End Sub

#Region "Binary"
    Private Sub ISortedArrayItem_Save(ByVal vbwrNN As System.IO.BinaryWriter) Implements ISortedArrayItem(Of String).Save
        UnexpectedCase("")
    End Sub
    Private Sub ISortedArrayItem_Load(ByVal vbrdNN As System.IO.BinaryReader, ByVal vintFileVersion As Integer) Implements ISortedArrayItem(Of String).Load
        UnexpectedCase("")
    End Sub
#End Region

End Class
