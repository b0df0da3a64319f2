' Holds one user-interface keyword: a key that serves as the sort value in a sorted array, plus
' texts indexed by product group with index 0 as the default. Instances are written to and read
' from a text stream line by line through Save and Load; the binary variants only report an
' unexpected case.
Imports System.IO

Friend Class clsUserInterfaceKeyword
  Implements ISortedArrayItem(Of String)

  Friend mstrKey As String
  ''' <summary>
  ''' May be Nothing; Value and DefaultValue then return "".
  ''' </summary>
  Friend mstrValue() As String
  Friend mblnUsed As Boolean

  Public Sub New()
  End Sub

  Friend Sub New(ByVal srd As StreamReader, ByVal vintFileVersion As Integer)
    Load(srd, vintFileVersion)
  End Sub

  Friend Sub New(ByVal vstrKey As String, ByVal vstrValue As String)
    ReDim mstrValue(0)
    mstrKey = vstrKey
    mstrValue(0) = vstrValue
  End Sub

  Friend Sub New(ByVal vstrKey As String, ByVal vstrValue() As String)
    mstrKey = vstrKey
    mstrValue = vstrValue
  End Sub

#Region "Methoden"
  Friend Property SortValue() As String Implements ISortedArrayItem(Of String).SortValue
    Get
      Return mstrKey
    End Get
    Set(ByVal value As String)
      mstrKey = value
    End Set
  End Property

  Public Overrides Function ToString() As String
    Return mstrKey
  End Function

  ''' <summary>
  ''' A group number at or beyond the array length returns "", so a keyword with fewer texts than
  ''' product groups gives empty strings for the missing groups.
  ''' </summary>
  Friend Function Value(ByVal veintProductGroup As clsUserInterface.menuProductGroup) As String
    If mstrValue Is Nothing Then Return ""
    If mstrValue.Length <= veintProductGroup Then Return ""
    Return mstrValue(veintProductGroup)
  End Function
  Friend Function DefaultValue() As String
    If mstrValue Is Nothing Then Return ""
    If mstrValue.Length < 1 Then Return ""
    Return mstrValue(0)
  End Function

#End Region

#Region "Datei-Operationen"

  ''' <summary>
  ''' Line format: the key, then the count, then one line per value; a Nothing array is written as
  ''' count 0.
  ''' </summary>
  Friend Sub Save(ByVal swr As StreamWriter) Implements ISortedArrayItem(Of String).Save
    Dim intI As Integer


    swr.WriteLine(IOText(mstrKey))

    If mstrValue Is Nothing Then
      swr.WriteLine(DataStr(0))
    Else
      swr.WriteLine(DataStr(mstrValue.Length))
      For intI = 0 To mstrValue.Length - 1
        swr.WriteLine(IOText(mstrValue(intI)))
      Next
    End If
  End Sub

  Private Sub Load(ByVal srd As StreamReader, ByVal vintFileVersion As Integer) Implements ISortedArrayItem(Of String).Load
    Dim intI As Integer
    Dim intLen As Integer

    mstrKey = IOTextRestore(srd.ReadLine)

    intLen = DataInt(srd.ReadLine(), 0)
    ' Count 0 restores Nothing, so an empty array and Nothing both reload as Nothing.
    If intLen = 0 Then
      mstrValue = Nothing
    Else
      ReDim mstrValue(intLen - 1)
      For intI = 0 To intLen - 1
        mstrValue(intI) = IOTextRestore(srd.ReadLine)
      Next
    End If
  End Sub
  Private Sub Save(ByVal bwr As BinaryWriter) Implements ISortedArrayItem(Of String).Save
    UnexpectedCase("")
  End Sub

  Private Sub Load(ByVal brd As BinaryReader, ByVal vintFileVersion As Integer) Implements ISortedArrayItem(Of String).Load
    UnexpectedCase("")
  End Sub

#End Region

#Region "Alles, wzB. zu Tastatur"
  ''' <summary>
  ''' Accepts letters and digits as judged by Char.IsLetterOrDigit, plus &amp; and +; space,
  ''' apostrophe and asterisk, among others, are rejected.
  ''' </summary>
  Friend Shared Function AllowsChar(ByVal vchrChar As Char) As Boolean
    ' Zeichen, die in ein Kommando aufgenommen werden können.

    Select Case vchrChar
      Case "&"c, "+"c  ' Zur Info: " " = 32, "'" = 39, "*" = 42
        Return True
      Case Else
        Return Char.IsLetterOrDigit(vchrChar)
    End Select
  End Function
#End Region

End Class
