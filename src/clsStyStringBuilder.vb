' Builds a styled string incrementally by keeping two StringBuilders in lockstep: one holds the
' characters, the other holds one style character per text character at the same index. Every
' append path grows both builders by the same amount, so Text and Sty always have equal length.
' Tag characters are marked with clsStyString.mchrSTY_NO_TEXT. clsStyString reads the finished
' pair through Text and Sty.
Option Compare Binary
Option Explicit On
Option Strict On

Friend Class clsStyStringBuilder
  'Wrapper-Klasse, die einen String mit StyleInformation verwaltet.
  'Besteht aus einem StringBuilder für mstbText und einem für mstbSty.
  'Die Länge ist also bzgl. mstbText und mstbSty gleich.

  Private mstbText As System.Text.StringBuilder
  Private mstbSty As System.Text.StringBuilder

  Friend Sub New()
    MyBase.New

    Call Me.Clear()
  End Sub

  Friend Sub New(ByVal vintCapacity As Integer)
    MyBase.New

    Call Me.Clear(vintCapacity)
  End Sub

  Friend Sub Clear()
    mstbText = New System.Text.StringBuilder
    mstbSty = New System.Text.StringBuilder
  End Sub

  ''' <summary>
  ''' Replaces both builders with fresh ones of the given starting capacity, so any previous content
  ''' is dropped.
  ''' </summary>
  Friend Sub Clear(ByVal vintCapacity As Integer)
    mstbText = New System.Text.StringBuilder(vintCapacity)
    mstbSty = New System.Text.StringBuilder(vintCapacity)
  End Sub

  Friend ReadOnly Property IsEmpty() As Boolean
    Get
      Return mstbText.Length = 0
    End Get
  End Property

  Friend ReadOnly Property Length() As Integer
    Get
      If mstbText Is Nothing Then Return 0
      Length = mstbText.Length
    End Get
  End Property

  Friend Sub AppendText(ByVal vstrText As String, ByVal vintSty As Integer)
    If String.IsNullOrEmpty(vstrText) Then Exit Sub

    mstbText.Append(vstrText)
    ' The style number becomes one character repeated per text character; for example "abc" with
    ' style 5 adds three ChrW(5).
    mstbSty.Append(New String(ChrW(vintSty), vstrText.Length))
  End Sub

  Friend Sub AppendText(ByVal vstrText As String, ByVal vchrSty As Char)
    If String.IsNullOrEmpty(vstrText) Then Exit Sub

    mstbText.Append(vstrText)
    mstbSty.Append(New String(vchrSty, vstrText.Length))
  End Sub

  Friend Sub AppendTag(ByVal vstrTag As String)
    If String.IsNullOrEmpty(vstrTag) Then Exit Sub

    mstbText.Append(vstrTag)
    mstbSty.Append(New String(clsStyString.mchrSTY_NO_TEXT, vstrTag.Length))
  End Sub

  ''' <summary>
  ''' The caller must pass a style string as long as the text, or later positions lose their
  ''' pairing; empty text skips the style too.
  ''' </summary>
  Friend Sub Append(ByVal vstrText As String, ByVal vstrSty As String)
    If String.IsNullOrEmpty(vstrText) Then Exit Sub

    mstbText.Append(vstrText)
    mstbSty.Append(vstrSty)
  End Sub

  Friend Sub Append(ByVal vString As clsStyString)
    mstbText.Append(vString.Text)
    mstbSty.Append(vString.Sty)
  End Sub

  ''' <summary>
  ''' Positions are 1-based as with Mid$: text "abcd", SPos 2, SLen 2 appends "bc" and the style
  ''' characters at the same two positions.
  ''' </summary>
  Friend Sub Append(ByVal vString As clsStyString, ByVal vintSPos As Integer, ByVal vintSLen As Integer)
    mstbText.Append(Mid$(vString.Text, vintSPos, vintSLen))
    mstbSty.Append(Mid$(vString.Sty, vintSPos, vintSLen))
  End Sub

  Friend Sub Append(ByVal vString As clsStyString, ByVal vintSPos As Integer)
    mstbText.Append(Mid$(vString.Text, vintSPos))
    mstbSty.Append(Mid$(vString.Sty, vintSPos))
  End Sub

  ''' <summary>
  ''' Both halves are reversed, so each character keeps its own style: text "ab" with styles "XY"
  ''' appends "ba" and "YX".
  ''' </summary>
  Friend Sub AppendRev(ByVal vSource As clsStyStringBuilder)
    'Komponenten reversed hinzufügen

    If vSource.mstbText.Length <= 0 Then Exit Sub

    mstbText.Append(StrReverse(vSource.mstbText.ToString))
    mstbSty.Append(StrReverse(vSource.mstbSty.ToString))
  End Sub

  Friend ReadOnly Property Text() As String
    Get
      Return mstbText.ToString
    End Get
  End Property

  Friend ReadOnly Property Sty() As String
    Get
      Return mstbSty.ToString
    End Get
  End Property

End Class
