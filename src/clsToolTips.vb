' Maps rectangular screen regions to texts and looks up the text at a point. Regions are added by
' edges or by origin and size, both stored with inclusive right and bottom edges, and lookups scan
' them in the order they were added.
Option Strict On
Option Explicit On

Friend Class clsToolTips
    Private mToolTip() As clsToolTip
    Private mintNToolTip As Integer
    Private mintMToolTip As Integer

    ''' <summary>
    ''' Releases the regions but keeps the array capacity.
    ''' </summary>
    Friend Sub Clear()
        Dim intI As Integer

        For intI = 1 To mintNToolTip
            mToolTip(intI) = Nothing
        Next intI
        mintNToolTip = 0

    End Sub

    Friend Sub AddPosition(ByVal vstrText As String, ByVal vintLeft As Integer, ByVal vintRight As Integer, ByVal vintTop As Integer, ByVal vintBottom As Integer)

        mintNToolTip = mintNToolTip + 1
        If mintNToolTip > mintMToolTip Then
            mintMToolTip = mintNToolTip + 10
            ReDim Preserve mToolTip(0 To mintMToolTip)
        End If
        mToolTip(mintNToolTip) = New clsToolTip(vstrText, vintLeft, vintRight, vintTop, vintBottom)

    End Sub

    Friend Sub AddSize(ByVal vstrText As String, ByVal vintLeft As Integer, ByVal vintTop As Integer, ByVal vintWidth As Integer, ByVal vintHeight As Integer)

        mintNToolTip = mintNToolTip + 1
        If mintNToolTip > mintMToolTip Then
            mintMToolTip = mintNToolTip + 10
            ReDim Preserve mToolTip(0 To mintMToolTip)
        End If
        ' Turns the size into inclusive edges; left 10 with width 5 gives right 14.
        mToolTip(mintNToolTip) = New clsToolTip(vstrText, vintLeft, vintLeft + vintWidth - 1, vintTop, vintTop + vintHeight - 1)

    End Sub

    ''' <summary>
    ''' Earlier regions win where regions overlap, and an empty string means no region contains the
    ''' point.
    ''' </summary>
    Friend Function TextOfPosition(ByVal vintX As Integer, ByVal vintY As Integer) As String
        Dim intI As Integer

        TextOfPosition = ""
        For intI = 1 To mintNToolTip
            With mToolTip(intI)
                If .MatchesPosition(vintX, vintY) Then
                    TextOfPosition = .Text
                    Exit For
                End If
            End With
        Next intI

    End Function

End Class

Friend Class clsToolTip
    Private mstrText As String
    Private mrecPosition As System.Drawing.Rectangle

    ''' <summary>
    ''' Private, so a region cannot be created without text and edges.
    ''' </summary>
    Private Sub New()
    End Sub

    Friend Sub New(ByVal vstrText As String, ByVal vintLeft As Integer, ByVal vintRight As Integer, ByVal vintTop As Integer, ByVal vintBottom As Integer)

        mstrText = vstrText
        ' Rectangle.Contains excludes the right and bottom edges, so one is added to each; with
        ' right 14 stored as 15, x = 14 matches and x = 15 does not.
        mrecPosition = System.Drawing.Rectangle.FromLTRB(vintLeft, vintTop, vintRight + 1, vintBottom + 1)

    End Sub

    Friend Function MatchesPosition(ByVal vintX As Integer, ByVal vintY As Integer) As Boolean

        Return (mrecPosition.Contains(vintX, vintY))

    End Function

    Friend ReadOnly Property Text() As String
        Get
            Return (mstrText)
        End Get
    End Property

End Class
