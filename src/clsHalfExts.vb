' Holds six values per half of an entry: five that move between clsHalf and the data file, plus a
' link to the partner half. clsHalfExts keeps these in an array that only grows and uses entries
' from index 1. It writes a count followed by six lines per entry and reads them back in the same
' order, either from a StreamReader or from a legacy file number. Mix swaps two entries and their
' partners while every partner link keeps pointing at the right slot.
Option Strict Off
Option Explicit On
Friend Class clsHalfExt        'HalfExt   ist der Zusammenschluß von Text und VP-Variablen

    '
    '   clsHalfExt
    '

    '
    '   Eigenschaften
    '

    Friend mintAbfNum As Integer
    Friend mintShowTillSent As Integer
    Private mstrInfoMx As String
    Private mintVsbValue As Integer
    Private mstrFillInPack As String

    ''' <summary>
    ''' Index of the partner entry within clsHalfExts.mHalfExt. Neither CopyFrom nor CopyTo touches
    ''' it.
    ''' </summary>
    Friend mintOtherHalfExt As Integer

    '
    '   Methoden
    '

    Friend Sub Clear()
        mintAbfNum = 0
        mintShowTillSent = 0
        mstrInfoMx = ""
        mintVsbValue = 0
        mstrFillInPack = ""
        mintOtherHalfExt = 0
    End Sub

    ''' <summary>
    ''' The line order here must match Load and LoadVT2, because entries are read back positionally.
    ''' </summary>
    Friend Sub Save(ByVal swr As System.IO.StreamWriter)
        swr.WriteLine(DataStr(mintAbfNum))
        swr.WriteLine(DataStr(mintShowTillSent))
        swr.WriteLine(IOText(mstrInfoMx))
        swr.WriteLine(DataStr(mintVsbValue))
        swr.WriteLine(IOText(mstrFillInPack))
        swr.WriteLine(DataStr(mintOtherHalfExt))
    End Sub

    ''' <summary>
    ''' Reads the legacy format by file number. Both text fields pass through IOTextVT2Restore via
    ''' the same temporary string.
    ''' </summary>
    Friend Sub LoadVT2(ByVal vintNFile As Integer)
        Dim strInfoMx As String

        strInfoMx = ""
        Clear()
        Input(vintNFile, mintAbfNum)
        Input(vintNFile, mintShowTillSent)
        Input(vintNFile, strInfoMx)
        mstrInfoMx = IOTextVT2Restore(strInfoMx)
        Input(vintNFile, mintVsbValue)
        Input(vintNFile, strInfoMx)
        mstrFillInPack = IOTextVT2Restore(strInfoMx)
        Input(vintNFile, mintOtherHalfExt)
    End Sub

    ''' <summary>
    ''' Versions V1 and V2 go to UnexpectedCase and nothing is read. Other versions read the six
    ''' lines Save writes, after clearing this entry.
    ''' </summary>
    Friend Sub Load(ByVal veintVersion As genuVersion, ByVal srd As System.IO.StreamReader)

        Select Case veintVersion
            Case genuVersion.V1, genuVersion.V2
                UnexpectedCase("")
            Case Else
                Clear()
                mintAbfNum = DataInt(srd.ReadLine, 0)
                mintShowTillSent = DataInt(srd.ReadLine, 0)
                mstrInfoMx = IOTextRestore(srd.ReadLine())
                mintVsbValue = DataInt(srd.ReadLine, 0)
                mstrFillInPack = IOTextRestore(srd.ReadLine())
                mintOtherHalfExt = DataInt(srd.ReadLine, 0)
        End Select
    End Sub

    ''' <summary>
    ''' mintAbfNum is taken from clsHalf here, but CopyTo does not write it back.
    ''' </summary>
    Friend Sub CopyFrom(ByVal vHalf As clsHalf)
        With vHalf
            mintShowTillSent = .mintShowTillSent
            mintAbfNum = .mintAbfNum
            'mshoLang
            mintVsbValue = .mintVsbValue
            mstrFillInPack = .mstrFillInPack
            mstrInfoMx = .mstrInfoMx
            'meintCT
            'mstrSumStr
            'mintPicIndex
            'mVP
        End With
        'Me.mintOtherHalfExt
    End Sub

    Friend Sub CopyTo(ByVal vHalf As clsHalf)
        With vHalf
            'mintAbfNum
            .mstrFillInPack = mstrFillInPack
            .mstrInfoMx = mstrInfoMx
            .mintShowTillSent = mintShowTillSent
            'mshoLang
            .mintVsbValue = mintVsbValue
            'meintCT
            'mstrSumStr
            'mintPicIndex
            'mVP
        End With
        'Me.mintOtherHalfExt
    End Sub

End Class

Friend Class clsHalfExts

    '
    '   clsHalfExts
    '

    '
    '   Eigenschaften
    '

    Friend mHalfExt() As clsHalfExt      'Feld mit allen HalfExt-Objekten, die zum Datenfile gehören  (wird vom Dispose-Destruktor destruktiert!!!!!)
    Friend mintNHalfExt As Integer  'Anzahl derselben - Koordinatenende
    ''' <summary>
    ''' Highest allocated index. −1 means nothing is allocated, so the first growth also creates
    ''' slot 0.
    ''' </summary>
    Friend mintMHalfExt As Integer = -1  '#

    Friend Property Count() As Integer
        Get
            Count = mintNHalfExt
            Exit Property

        End Get
        Set(ByVal Value As Integer)
            ' A smaller count keeps the allocated entries and their data; only a larger count
            ' allocates new ones.
            mintNHalfExt = Value
            If mintNHalfExt > mintMHalfExt Then ReDimHalfExt(mintNHalfExt)

        End Set
    End Property

    '
    '   Methoden
    '

    Friend Sub Clear()
        Count = 0
    End Sub

    ''' <summary>
    ''' Example: entry 1 is paired with 3 and 2 with 4. After Mix(1,2), slot 1 holds former entry 2
    ''' linked to slot 3, which now holds former entry 4. If 1 and 2 are partners, the second swap
    ''' undoes the first and nothing changes.
    ''' </summary>
    Friend Sub Mix(ByVal vintHEa As Integer, ByVal intHEb As Integer)
        Dim intHEaOHE As Integer
        Dim intHEbOHE As Integer
        Dim clsHiZHEx As clsHalfExt

        intHEaOHE = mHalfExt(vintHEa).mintOtherHalfExt
        intHEbOHE = mHalfExt(intHEb).mintOtherHalfExt

        clsHiZHEx = mHalfExt(vintHEa)
        mHalfExt(vintHEa) = mHalfExt(intHEb)
        mHalfExt(intHEb) = clsHiZHEx

        clsHiZHEx = mHalfExt(intHEaOHE)
        mHalfExt(intHEaOHE) = mHalfExt(intHEbOHE)
        mHalfExt(intHEbOHE) = clsHiZHEx

        mHalfExt(vintHEa).mintOtherHalfExt = intHEaOHE
        mHalfExt(intHEb).mintOtherHalfExt = intHEbOHE

        mHalfExt(intHEaOHE).mintOtherHalfExt = vintHEa
        mHalfExt(intHEbOHE).mintOtherHalfExt = intHEb
    End Sub

    Private Sub ReDimHalfExt(ByVal vintNewDim As Integer)
        Dim hex1 As Integer

        If mintMHalfExt < vintNewDim Then
            ReDim Preserve mHalfExt(vintNewDim)
            For hex1 = mintMHalfExt + 1 To vintNewDim
                mHalfExt(hex1) = New clsHalfExt
            Next
            mintMHalfExt = vintNewDim
        End If
    End Sub

    ''' <summary>
    ''' Entries are written from index 1; slot 0 is never saved.
    ''' </summary>
    Friend Sub Save(ByVal swr As System.IO.StreamWriter)
        Dim hex1 As Integer

        swr.WriteLine(DataStr(mintNHalfExt))
        If mintNHalfExt > 0 Then
            For hex1 = 1 To mintNHalfExt
                mHalfExt(hex1).Save(swr)
            Next hex1
        End If
    End Sub

    Friend Sub LoadVT2(ByVal vintNFile As Integer)
        Dim hex1 As Integer

        Input(vintNFile, mintNHalfExt)

        ' Entries beyond the loaded count keep their previous data, while each loaded entry is
        ' cleared by its own load.
        If mintNHalfExt > 0 Then
            If mintNHalfExt > mintMHalfExt Then
                ReDimHalfExt(mintNHalfExt)
            End If
            For hex1 = 1 To mintNHalfExt
                mHalfExt(hex1).LoadVT2(vintNFile)
            Next hex1
        End If
    End Sub

    Friend Sub Load(ByVal veintVersion As genuVersion, ByVal srd As System.IO.StreamReader)
        Dim hex1 As Integer

        Select Case veintVersion
            Case genuVersion.V1, genuVersion.V2
                UnexpectedCase("")
            Case Else
                mintNHalfExt = DataInt(srd.ReadLine, 0)
                If mintNHalfExt > 0 Then
                    If mintNHalfExt > mintMHalfExt Then
                        ReDimHalfExt(mintNHalfExt)
                    End If
                    For hex1 = 1 To mintNHalfExt
                        mHalfExt(hex1).Load(veintVersion, srd)
                    Next hex1
                End If
        End Select
    End Sub

End Class
