' Holds per-player input flags for two players and a small two-point line type. Each direction and
' fire flag lives in a two-slot Boolean array indexed by player 0 or 1. The setters take the
' player set, so in single-player mode one write goes to both slots and either index reads the
' same state. Clear resets every flag, and AnyFire reports whether either slot has fire pressed.
Namespace BreakOut

#Region "Show Paint.vb"

  Friend Class clsKeys

    Friend mParentScreen As clsScreen
    ''' <summary>
    ''' Each array has upper bound 1, so it has two slots, one for player index 0 and one for 1;
    ''' callers must pass 0 or 1.
    ''' </summary>
    Friend mblnUp(1) As Boolean
    Friend mblnDown(1) As Boolean
    Friend mblnLeft(1) As Boolean
    Friend mblnRight(1) As Boolean
    Friend mblnFire(1) As Boolean

    Friend Sub New(ByVal vScreen As clsScreen)
      mParentScreen = vScreen
    End Sub

    ''' <summary>
    ''' This is the default property, so an instance can be indexed directly with (players, index)
    ''' to read or set the up flag. When mintNPlayer is 1 the value is copied into both slots:
    ''' setting player 1's Up to True in a one-player game also makes index 0 read True. Down, Left,
    ''' Right and Fire follow the same rule.
    ''' </summary>
    Default Friend Property Up(ByVal vPlayers As clsPlayers, ByVal vintPlayer As Integer) As Boolean
      Get
        Return mblnUp(vintPlayer)
      End Get
      Set(ByVal value As Boolean)
        If vPlayers.mintNPlayer = 1 Then
          Dim PI As Integer
          For PI = 0 To 1
            mblnUp(PI) = value
          Next PI
        Else
          mblnUp(vintPlayer) = value
        End If
      End Set
    End Property

    Friend Property Down(ByVal vPlayers As clsPlayers, ByVal vintPlayer As Integer) As Boolean
      Get
        Return mblnDown(vintPlayer)
      End Get
      Set(ByVal value As Boolean)
        If vPlayers.mintNPlayer = 1 Then
          Dim PI As Integer
          For PI = 0 To 1
            mblnDown(PI) = value
          Next PI
        Else
          mblnDown(vintPlayer) = value
        End If
      End Set
    End Property

    Friend Property Left(ByVal vPlayers As clsPlayers, ByVal vintPlayer As Integer) As Boolean
      Get
        Return mblnLeft(vintPlayer)
      End Get
      Set(ByVal value As Boolean)
        If vPlayers.mintNPlayer = 1 Then
          Dim PI As Integer
          For PI = 0 To 1
            mblnLeft(PI) = value
          Next PI
        Else
          mblnLeft(vintPlayer) = value
        End If
      End Set
    End Property

    Friend Property Right(ByVal vPlayers As clsPlayers, ByVal vintPlayer As Integer) As Boolean
      Get
        Return mblnRight(vintPlayer)
      End Get
      Set(ByVal value As Boolean)
        If vPlayers.mintNPlayer = 1 Then
          Dim PI As Integer
          For PI = 0 To 1
            mblnRight(PI) = value
          Next PI
        Else
          mblnRight(vintPlayer) = value
        End If
      End Set
    End Property

    ''' <summary>
    ''' Returns True as soon as either slot has fire set; if neither does, the getter ends without a
    ''' Return and yields the Boolean default, False.
    ''' </summary>
    Friend ReadOnly Property AnyFire As Boolean
      Get
        Dim PI As Integer
        For PI = 0 To 1
          If mblnFire(PI) Then Return True
        Next PI
      End Get
    End Property

    Friend Property Fire(ByVal vPlayers As clsPlayers, ByVal vintPlayer As Integer) As Boolean
      Get
        Return mblnFire(vintPlayer)
      End Get
      Set(ByVal value As Boolean)
        If vPlayers.mintNPlayer = 1 Then
          Dim PI As Integer
          For PI = 0 To 1
            mblnFire(PI) = value
          Next PI
        Else
          mblnFire(vintPlayer) = value
        End If
      End Set
    End Property

    Friend Sub Clear()
      Dim PI As Integer
      For PI = 0 To 1
        mblnUp(PI) = False
        mblnDown(PI) = False
        mblnLeft(PI) = False
        mblnRight(PI) = False
        mblnFire(PI) = False
      Next PI
    End Sub

  End Class

#End Region

#Region "Action computing (not used)"


#Region "Incremental movement (not used)"

  ''' <summary>
  ''' Keeps two endpoints, each built as a new clsVector from the given coordinates or vectors.
  ''' ToText and ToString both pass the text of the two points to Tx with the "~1 - ~2" template.
  ''' </summary>
  Friend Class clsLine

    Friend mPoint1 As clsVector
    Friend mPoint2 As clsVector

    Friend Sub New(ByVal vdblX1 As Double, ByVal vdblY1 As Double, ByVal vdblX2 As Double, ByVal vdblY2 As Double)
      mPoint1 = New clsVector(vdblX1, vdblY1)
      mPoint2 = New clsVector(vdblX2, vdblY2)
    End Sub

    Friend Sub New(ByVal vPoint1 As clsVector, ByVal vPoint2 As clsVector)
      mPoint1 = New clsVector(vPoint1)
      mPoint2 = New clsVector(vPoint2)
    End Sub

    Friend ReadOnly Property ToText() As String
      Get
        Return ToString()
      End Get
    End Property

    Public Overrides Function ToString() As String
      Return Tx("~1 - ~2", mPoint1.ToString, mPoint2.ToString)
    End Function

  End Class

#End Region

#End Region

End Namespace
