''' <summary>
''' Holds a growable list of clsVPhon entries, indexed from 1, each paired with an optional clsHalf,
''' along with an answer flag and a language number that are fixed at construction. Add grows both
''' parallel arrays together, so an entry and its half always share one index. Clear only resets the
''' count, so the slots already allocated are reused by later adds. HalfOfVPhon reads back the half
''' stored at a given position.
''' </summary>
Friend Class clsHAPINet

    Private mblnIsAnswer As Boolean
    Private mintLang As Integer
    Friend mVPhon() As clsVPhon
    Private mHalfOfVPhon() As clsHalf
    ''' <summary>
    ''' Number of entries in use; slots 1 through this count hold valid entries, and slot 0 is never
    ''' filled.
    ''' </summary>
    Private mintNVPhon As Integer
    ''' <summary>
    ''' Highest index allocated so far. It only grows, so Clear keeps the capacity and Add
    ''' re-dimensions only when the count passes it.
    ''' </summary>
    Private mintMVPhon As Integer

    Friend Sub New(ByVal vblnIsAnswer As Boolean, ByVal vintLang As Integer)

        mblnIsAnswer = vblnIsAnswer
        mintLang = vintLang

    End Sub

    Friend ReadOnly Property IsAnswer() As Boolean
        Get
            Return mblnIsAnswer
        End Get
    End Property

    Friend ReadOnly Property Lang() As Integer
        Get
            Return mintLang
        End Get
    End Property

    Friend ReadOnly Property Count() As Integer
        Get
            Return mintNVPhon
        End Get
    End Property

    Friend Sub Add(ByVal vVPhon As clsVPhon, Optional ByVal vCorrespondingHalf As clsHalf = Nothing)

        mintNVPhon += 1
        If mintNVPhon > mintMVPhon Then
            mintMVPhon = mintNVPhon
            ' Both arrays are re-dimensioned together so index i in mVPhon always has its half at
            ' the same index in mHalfOfVPhon; Preserve keeps the entries from earlier adds.
            ReDim Preserve mVPhon(mintMVPhon)
            ReDim Preserve mHalfOfVPhon(mintMVPhon)
        End If

        mVPhon(mintNVPhon) = vVPhon
        mHalfOfVPhon(mintNVPhon) = vCorrespondingHalf

    End Sub

    Friend Sub Clear()

        mintNVPhon = 0

    End Sub

    Friend ReadOnly Property IsEmpty() As Boolean
        Get
            Return mintNVPhon <= 0
        End Get
    End Property

    Friend Function HalfOfVPhon(ByVal vintIVPhon As Integer) As clsHalf

        ' Positions outside 1..Count yield Nothing, including slots that still hold objects from
        ' before a Clear.
        If vintIVPhon > 0 And vintIVPhon <= mintNVPhon Then
            Return mHalfOfVPhon(vintIVPhon)
        End If

        Return Nothing

    End Function

End Class
