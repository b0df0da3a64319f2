''' <summary>
''' Describes one output line: an outer prefix, separator and suffix, plus the 1-based array mType
''' filled in call order, with mintNType as its count and slot 0 left empty. SetValues either takes
''' the strings directly or derives prefix and suffix from a compose-format setting. Each AddType
''' overload appends one clsVPComposeFormatType, whose element tag comes from the media table, the
''' add-type table or the literal "[wrd]" or "[phr]"; some overloads give it a From/To range and the
''' matrix overloads give it a per-line string. The position fields are only zeroed here, by Clear.
''' </summary>
Friend Class clsVPComposeFormatLin

    Friend mblnEnforce As Boolean
    Friend mstrPre As String
    Friend mstrMid As String
    Friend mstrPost As String
    Friend mType() As clsVPComposeFormatType
    Friend mintNType As Integer, mintMType As Integer

    'to be set in stGetCompList1i():
    Friend mintPrePos1 As Integer, mintPrePos1Par As Integer, mintPrePos1Col As Integer, mintPrePos2 As Integer
    Friend mintLoopPos1 As Integer, mintLoopPos2 As Integer
    Friend mintMidPos1 As Integer, mintMidPos1Par As Integer, mintMidPos1Col As Integer, mintMidPos2 As Integer
    'mintLoopPos1: first element after first ":"
    'mintLoopPos2: element before the ":" before the last element
    'mintMidPos1: first element after the ":" before the last element

    Friend Sub Clear()
        ' mType stays allocated; each later append grows or shrinks it to the new count and writes
        ' that slot, so old entries are replaced.
        mblnEnforce = False : mstrPre = "" : mstrMid = "" : mstrPost = "" : mintNType = 0 : mintPrePos1 = 0 : mintPrePos1Par = 0 : mintPrePos1Col = 0 : mintPrePos2 = 0 : mintLoopPos1 = 0 : mintLoopPos2 = 0 : mintMidPos1 = 0 : mintMidPos1Par = 0 : mintMidPos1Col = 0 : mintMidPos2 = 0
    End Sub

    Friend Sub CopyFrom(ByVal vSource As clsVPComposeFormatLin)
        Dim i As Integer

        mblnEnforce = vSource.mblnEnforce
        mstrPre = vSource.mstrPre
        mstrMid = vSource.mstrMid
        mstrPost = vSource.mstrPost
        mintNType = vSource.mintNType
        ' The array is resized to the source count and each type is copied into a new object, so
        ' changing the copy's types leaves the source untouched.
        ReDim Preserve mType(mintNType)
        For i = 1 To mintNType
            mType(i) = New clsVPComposeFormatType(vSource.mType(i))
        Next
    End Sub

    Friend Sub SetValues(ByVal vblnEnforce As Boolean, ByVal vstrPre As String, ByVal vstrMid As String, ByVal vstrPost As String)
        mblnEnforce = vblnEnforce : mstrPre = vstrPre : mstrMid = vstrMid : mstrPost = vstrPost
    End Sub

    ''' <summary>
    ''' Example: Bracks gives prefix " (" and suffix ")", or " [" and "]" when vblnSquareBracks is
    ''' set; the Par variants start with "[par]"; NoBracks gives one space and no suffix. Any other
    ''' value falls back to brackets and reports through UnexpectedCase.
    ''' </summary>
    Friend Sub SetValues(ByVal vblnEnforce As Boolean, ByVal veintStysComposeFormat As clsStys.menuComposeFormat, ByVal vstrMid As String, Optional ByVal vblnSquareBracks As Boolean = False)
        mblnEnforce = vblnEnforce
        Select Case veintStysComposeFormat
            Case clsStys.menuComposeFormat.Bracks
                If vblnSquareBracks Then
                    mstrPre = " [" : mstrPost = "]"
                Else
                    mstrPre = " (" : mstrPost = ")"
                End If
            Case clsStys.menuComposeFormat.ParBracks
                If vblnSquareBracks Then
                    mstrPre = "[par][" : mstrPost = "]"
                Else
                    mstrPre = "[par](" : mstrPost = ")"
                End If
            Case clsStys.menuComposeFormat.NoBracks
                mstrPre = " " : mstrPost = ""
            Case clsStys.menuComposeFormat.ParNoBracks
                mstrPre = "[par]" : mstrPost = ""
            Case Else 'should not happen!
                If vblnSquareBracks Then
                    mstrPre = " [" : mstrPost = "]"
                Else
                    mstrPre = " (" : mstrPost = ")"
                End If
                UnexpectedCase("")
        End Select
        mstrMid = vstrMid
    End Sub

    Friend Sub AddType(ByVal veintMTView As genuMTView, ByVal vblnEnforce As Boolean, ByVal vblnStyAdd As Boolean, ByVal vstrPre As String, ByVal vstrMid As String, ByVal vstrPost As String, ByVal vblnAtBeginning As Boolean, Optional ByVal vintFrom As Integer = 1, Optional ByVal vintTo As Integer = 1000000)
        mintNType = mintNType + 1
        ReDim Preserve mType(mintNType)
        ' Tag is the media table's mstrSf for the given view.
        mType(mintNType) = New clsVPComposeFormatType(gMedType(veintMTView).mstrSf, vblnEnforce, vblnStyAdd, vstrPre, vstrMid, vstrPost, vintFrom, vintTo, vblnAtBeginning)
    End Sub

    Friend Sub AddTypePhoIPA(ByVal vblnEnforce As Boolean, ByVal vblnStyAdd As Boolean, ByVal vblnForPhr As Boolean, ByVal veintStysComposeFormat As clsStys.menuComposeFormat, ByVal vstrMid As String, ByVal vblnAtBeginning As Boolean, Optional ByVal vintFrom As Integer = 1, Optional ByVal vintTo As Integer = 1000000)
        Dim strPre As String
        Dim strPost As String
        mintNType = mintNType + 1
        ReDim Preserve mType(mintNType)
        ' Unlike SetValues, Bracks here always yields square brackets, and so does the fallback.
        Select Case veintStysComposeFormat
            Case clsStys.menuComposeFormat.Bracks
                strPre = " [" : strPost = "]"
            Case clsStys.menuComposeFormat.ParBracks
                strPre = "[par][" : strPost = "]"
            Case clsStys.menuComposeFormat.NoBracks
                strPre = " " : strPost = ""
            Case clsStys.menuComposeFormat.ParNoBracks
                strPre = "[par]" : strPost = ""
            Case Else 'should not happen!
                strPre = " [" : strPost = "]"
                UnexpectedCase("")
        End Select
        mType(mintNType) = New clsVPComposeFormatType(gMedType(genuMTView.PhoIPA).mstrSf, vblnEnforce, vblnStyAdd, strPre, vstrMid, strPost, vintFrom, vintTo, vblnAtBeginning) 'always using the old style with one sf for both
    End Sub

    Friend Sub AddType(ByVal veintAddType As genuAT, ByVal vblnEnforce As Boolean, ByVal vblnStyAdd As Boolean, ByVal vstrPre As String, ByVal vstrMid As String, ByVal vstrPost As String, Optional ByVal vintFrom As Integer = 1, Optional ByVal vintTo As Integer = 1000000)
        mintNType = mintNType + 1
        ReDim Preserve mType(mintNType)
        ' Add kinds added by range are never marked at-beginning.
        mType(mintNType) = New clsVPComposeFormatType(gAddType(veintAddType).mstrSf, vblnEnforce, vblnStyAdd, vstrPre, vstrMid, vstrPost, vintFrom, vintTo, False)
    End Sub

    Friend Sub AddType(ByVal veintAddType As genuAT, ByVal vblnEnforce As Boolean, ByVal vblnStyAdd As Boolean, ByVal vstrPre As String, ByVal vstrMid As String, ByVal vstrPost As String, ByVal vstrMx As String)
        ' Only Inf is accepted; for any other add kind the call changes nothing, not even the
        ' count.
        If veintAddType = genuAT.Inf Then
            mintNType = mintNType + 1
            ReDim Preserve mType(mintNType)
            mType(mintNType) = New clsVPComposeFormatType(gAddType(veintAddType).mstrSf, vblnEnforce, vblnStyAdd, vstrPre, vstrMid, vstrPost, vstrMx)
        End If
    End Sub

    Friend Sub AddType(ByVal vblnForPhr As Boolean, ByVal vblnEnforce As Boolean, ByVal vblnStyAdd As Boolean, ByVal vstrPre As String, ByVal vstrMid As String, ByVal vstrPost As String, Optional ByVal vintFrom As Integer = 1, Optional ByVal vintTo As Integer = 1000000)
        mintNType = mintNType + 1
        ReDim Preserve mType(mintNType)
        mType(mintNType) = New clsVPComposeFormatType(IIfStr(vblnForPhr, "[phr]", "[wrd]"), vblnEnforce, vblnStyAdd, vstrPre, vstrMid, vstrPost, vintFrom, vintTo, False)
    End Sub

    ''' <summary>
    ''' Builds a matrix string with one character per VLin of the entry, from vstrMx, which holds
    ''' one character per Normal or Form line.
    ''' </summary>
    Friend Sub AddType(ByVal vblnForPhr As Boolean, ByVal vblnEnforce As Boolean, ByVal vblnStyAdd As Boolean, ByVal vstrPre As String, ByVal vstrMid As String, ByVal vstrPost As String, ByVal vstrMx As String, ByVal vVEntry As clsVEntry)
        Dim chr1 As Char = "2"c
        Dim intFirstIndex As Integer, intLastIndex As Integer, intIndV As Integer, intIndMx As Integer
        Dim strMx As String

        ' For phrases the string starts with one "0" per word line, so positions line up with VLin
        ' indices, and scanning begins at the first phrase line.
        If vblnForPhr Then
            intFirstIndex = vVEntry.mintNWrd
            intLastIndex = vVEntry.mintNVLin - 1
            strMx = New String("0"c, vVEntry.mintNWrd)
        Else
            intFirstIndex = 0
            intLastIndex = vVEntry.mintNWrd - 1
            strMx = ""
        End If

        ' intIndMx counts the Normal and Form lines seen. Lines before the first such line get
        ' "2", and any other line repeats the character of the last counted line.
        intIndMx = -1
        For intIndV = intFirstIndex To intLastIndex
            Select Case vVEntry.mVLin(intIndV).Type
                Case clsVLin.menuType.Normal, clsVLin.menuType.Form
                    intIndMx = intIndMx + 1
            End Select
            ' Stops once a counted line has no character left in vstrMx.
            If intIndMx >= vstrMx.Length Then Exit For
            If intIndMx < 0 Then
                strMx = strMx & "2"
            Else
                chr1 = vstrMx.Chars(intIndMx)
                strMx = strMx & chr1
            End If
        Next

        ' Pads to mintNVLin by repeating the last character, or with "0" if nothing was produced.
        ' Example: word part with 3 word lines of types other, Normal, Normal, 5 lines in all,
        ' vstrMx "10": the loop gives "2", "21", "210", and padding gives "21000".
        If strMx.Length < vVEntry.mintNVLin Then
            If strMx.Length > 0 Then
                strMx = strMx & New String(strMx.Chars(strMx.Length - 1), vVEntry.mintNVLin - strMx.Length)
            Else
                strMx = strMx & New String("0"c, vVEntry.mintNVLin - strMx.Length)
            End If
        End If

        mintNType = mintNType + 1
        ReDim Preserve mType(mintNType)
        mType(mintNType) = New clsVPComposeFormatType(IIfStr(vblnForPhr, "[phr]", "[wrd]"), vblnEnforce, vblnStyAdd, vstrPre, vstrMid, vstrPost, strMx)
    End Sub

End Class
