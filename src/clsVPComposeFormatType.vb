''' <summary>
''' One element of a line format: its tag, enforce and style flags, prefix, separator and suffix,
''' and either a From/To range or a per-line matrix string, depending on which constructor was used.
''' The range constructor clears the matrix, and the matrix constructor sets From and To to -1. The
''' loop fields are per entry: CopyFrom does not copy them, and SetLoopMinMax sets them.
''' </summary>
Friend Class clsVPComposeFormatType

    Friend mstrElem As String

    Friend mblnEnforce As Boolean
    Friend mblnStyAdd As Boolean
    Friend mstrPre As String
    Friend mstrMid As String
    Friend mstrPost As String
    Friend mintFrom As Integer
    Friend mintTo As Integer
    Friend mblnUseMatrix As Boolean
    Friend mstrMx As String
    Friend mblnAtBeginning As Boolean

    'begin: Variables changing for every entry

    Friend mintILoop As Integer
    Friend mintLoopMin As Integer
    Friend mintLoopMax As Integer

    'when using the matrix: mintLoopMin = 1 and mintLoopMax = VEntry.mintNVLin

    'end: Variables changing for every entry

    Friend Sub New(ByVal vstrElem As String, ByVal vblnEnforce As Boolean, ByVal vblnStyAdd As Boolean, ByVal vstrPre As String, ByVal vstrMid As String, ByVal vstrPost As String, ByVal vintFrom As Integer, ByVal vintTo As Integer, Optional ByVal vblnAtBeginning As Boolean = False)
        mstrElem = vstrElem
        mblnEnforce = vblnEnforce : mblnStyAdd = vblnStyAdd : mstrPre = vstrPre : mstrMid = vstrMid : mstrPost = vstrPost : mintFrom = vintFrom : mintTo = vintTo
        mblnUseMatrix = False : mstrMx = ""
        mblnAtBeginning = vblnAtBeginning
    End Sub

    Friend Sub New(ByVal vstrElem As String, ByVal vblnEnforce As Boolean, ByVal vblnStyAdd As Boolean, ByVal vstrPre As String, ByVal vstrMid As String, ByVal vstrPost As String, ByVal vstrMx As String)
        mstrElem = vstrElem
        mblnEnforce = vblnEnforce : mblnStyAdd = vblnStyAdd : mstrPre = vstrPre : mstrMid = vstrMid : mstrPost = vstrPost : mintFrom = -1 : mintTo = -1 : mstrMx = vstrMx : mblnUseMatrix = True : mblnAtBeginning = False
    End Sub

    ''' <summary>
    ''' Copy constructor used when a line is copied; the loop fields start at zero.
    ''' </summary>
    Friend Sub New(ByVal vSource As clsVPComposeFormatType)
        CopyFrom(vSource)
    End Sub

    Friend Sub CopyFrom(ByVal vSource As clsVPComposeFormatType)
        mstrElem = vSource.mstrElem

        mblnEnforce = vSource.mblnEnforce
        mblnStyAdd = vSource.mblnStyAdd
        mstrPre = vSource.mstrPre
        mstrMid = vSource.mstrMid
        mstrPost = vSource.mstrPost
        mintFrom = vSource.mintFrom
        mintTo = vSource.mintTo
        mstrMx = vSource.mstrMx
        mblnUseMatrix = vSource.mblnUseMatrix
        mblnAtBeginning = vSource.mblnAtBeginning
    End Sub

    ''' <summary>
    ''' With a matrix the loop covers every line, from 1 to the passed count; otherwise it starts at
    ''' mintFrom and its end comes from MinMaxInt over mintTo, mintFrom and the passed count.
    ''' </summary>
    Friend Sub SetLoopMinMax(ByVal vintLoopMax As Integer)
        If mblnUseMatrix Then
            mintLoopMin = 1
            mintLoopMax = vintLoopMax
        Else
            'use standard
            mintLoopMin = mintFrom
            mintLoopMax = MinMaxInt(mintTo, mintFrom, vintLoopMax)
        End If
    End Sub

End Class
