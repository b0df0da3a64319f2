' Records where a fill-in sits for vertical table display, as a one-based fill-in number plus
' column, paragraph and table values, and orders two such positions. The constructors fill it from
' a fill-in and its parent, from a pre-print item, or from raw numbers, and a missing source
' leaves the zero defaults. PrecedesVertically compares by table, then column, then paragraph when
' both sides have a table, and otherwise by fill-in number alone.
Option Strict On
Option Explicit On
Option Infer Off

Friend Class clsFillInTablePos

    ' Properties.
    Friend mintIFillIn As Integer
    Private mintCol As Integer
    Private mintPar As Integer
    Private mintTable As Integer


    ' *** Constructor.

    Friend Sub New()
        mintIFillIn = 0
        mintCol = 0
        mintPar = 0
        mintTable = 0
    End Sub
    Friend Sub New(ByVal vintIFillIn As Integer, _
            ByVal vFillIn As clsFillIn, _
            ByVal vParentVP As clsVP)
        ' Or evaluates both operands; if either object is missing, every field stays zero and
        ' IsDefined is false.
        If vFillIn Is Nothing Or vParentVP Is Nothing Then
            mintIFillIn = 0
            mintCol = 0
            mintPar = 0
            mintTable = 0
        Else
            mintIFillIn = vintIFillIn
            ' Uses the first entry of the fill-in's column and paragraph lists, then looks up the
            ' table through that paragraph of the parent.
            mintCol = vFillIn.mintColOfCT(1)
            mintPar = vFillIn.mintParOfCT(1)
            mintTable = vParentVP.mPrinPar(mintPar).mintTable
        End If
    End Sub
    Friend Sub New(ByVal vintLinNum As Integer, _
            ByVal vPrePrin As clsPrePrin)
        mintIFillIn = vintLinNum
        If vPrePrin Is Nothing Then
            mintCol = 0
            mintPar = 0
            mintTable = 0
        Else
            mintCol = vPrePrin.mintCol
            mintPar = vPrePrin.mintPar
            mintTable = vPrePrin.mintTable
        End If
    End Sub
    Friend Sub New(ByVal vintIVLin As Integer, _
            ByVal vintICol As Integer, _
            ByVal vintIPar As Integer, _
            ByVal vintITable As Integer)
        mintIFillIn = vintIVLin
        mintCol = vintICol
        mintPar = vintIPar
        ' A table is kept only for a positive column, so (5, 0, 2, 3) stores table 0 and then
        ' orders by fill-in number only.
        If vintICol > 0 Then
            mintTable = vintITable
        Else
            mintTable = 0
        End If
    End Sub


    Friend Function PrecedesVertically( _
            ByVal vCompPos As clsFillInTablePos) As TriState
        ' If either side has no table, only fill-in numbers count: table 0 with number 3 against
        ' table 2 with number 5 gives True.
        If mintTable = 0 Or vCompPos.mintTable = 0 Then
            If mintIFillIn < vCompPos.mintIFillIn Then
                Return TriState.True
            ElseIf mintIFillIn > vCompPos.mintIFillIn Then
                Return TriState.False
            Else
                Return TriState.UseDefault
            End If
        Else
            ' Compares table, then column, then paragraph in turn; UseDefault means all three are
            ' equal.
            If mintTable < vCompPos.mintTable Then
                Return TriState.True
            ElseIf mintTable > vCompPos.mintTable Then
                Return TriState.False
            ElseIf mintCol < vCompPos.mintCol Then
                Return TriState.True
            ElseIf mintCol > vCompPos.mintCol Then
                Return TriState.False
            ElseIf mintPar < vCompPos.mintPar Then
                Return TriState.True
            ElseIf mintPar > vCompPos.mintPar Then
                Return TriState.False
            Else
                Return TriState.UseDefault
            End If
        End If
    End Function


    Friend ReadOnly Property IsDefined() As Boolean
        Get
            Return mintIFillIn <> 0
        End Get
    End Property
    Friend ReadOnly Property NoTable() As Boolean
        Get
            ' Zero and negative table values both count as no table.
            Return mintTable <= 0
        End Get
    End Property

End Class
