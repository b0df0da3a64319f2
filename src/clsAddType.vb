' Pairs a genuAT value with the string mstrSf and returns the value's translated display name
' through Ty. The private parameterless constructor forces callers to supply both.
Option Strict On
Option Explicit On 

Friend Class clsAddType
    Private meintAT As genuAT
    Friend mstrSf As String

    Private Sub New()
        '------------
    End Sub

    Friend Sub New(ByVal veintAT As genuAT, ByVal vstrSf As String)
        '---------------------------------------------------------
        meintAT = veintAT
        mstrSf = vstrSf
    End Sub

    ''' <summary>
    ''' Any genuAT value outside the five cases is reported through UnexpectedCase and gives an
    ''' empty name.
    ''' </summary>
    Friend ReadOnly Property Name() As String
        Get
            '---------------------------------
            Select Case meintAT
            Case genuAT.Giv
                Return (Ty("Vorgeben§05878§"))
            Case genuAT.Rig
                Return (Ty("Richtig§05879§"))
            Case genuAT.Wro
                Return (Ty("Falsch§05880§"))
            Case genuAT.Inf
                Return (Ty("Info{{Lernhilfe}}§05881§"))
            Case genuAT.Puz
                Return (Ty("Rätsel§05882§"))
            Case Else
                Call UnexpectedCase("")
                Return ("")
            End Select
        End Get
    End Property
End Class
