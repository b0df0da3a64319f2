''' <summary>
''' Holds three small data records: a caption with an accept value and two refuse ranges, a caption
''' with a remark range, and a folder and file with an intensity and remark. Only clsTutorStrict
''' reads and writes itself. Save writes its six fields one per line, and Load reads them back in
''' the same order, so the two must change together. LoadVT2 reads the same six fields through the
''' Visual Basic Input function from an open file number. The other two types are filled only by
''' their constructors.
''' </summary>
Friend Class clsTutorStrict

    Friend mstrCaption As String
    Friend mshoAccept As Short
    ''' <summary>
    ''' Each array is declared with upper bound 1, so it has two elements; index 0 of min and max
    ''' forms one range and index 1 the other.
    ''' </summary>
    Friend mintRefuseMin(1) As Integer
    Friend mintRefuseMax(1) As Integer
    ''' <summary>
    ''' The reader must be positioned at this record's first line, since Load consumes exactly six
    ''' lines.
    ''' </summary>
    Friend Sub New(ByVal veintVersion As genuVersion, _
                   ByVal srd As IO.StreamReader)

        MyBase.New()

        Call Load(veintVersion, srd)

    End Sub
    Friend Sub New(ByVal vintNFile As Integer)

        MyBase.New()

        Call LoadVT2( _
                    vintNFile)

    End Sub
    Friend Sub New(ByVal vstrCaption As String, _
                   ByVal vshoAccept As Short, _
                   ByVal vintRefuseMin0 As Integer, _
                   ByVal vintRefuseMax0 As Integer, _
                   ByVal vintRefuseMin1 As Integer, _
                   ByVal vintRefuseMax1 As Integer)

        MyBase.New()

        mstrCaption = vstrCaption
        mshoAccept = vshoAccept
        mintRefuseMin(0) = vintRefuseMin0
        mintRefuseMax(0) = vintRefuseMax0
        mintRefuseMin(1) = vintRefuseMin1
        mintRefuseMax(1) = vintRefuseMax1

    End Sub
    Friend Sub LoadVT2(ByVal vintNFile As Integer)

        Dim s As String = ""

        ' The caption is read into a local first because its stored text goes through
        ' IOTextVT2Restore before it is assigned.
        Input(vintNFile, s)
        mstrCaption = modCommonFile.IOTextVT2Restore(s)
        Input(vintNFile, mshoAccept)
        Input(vintNFile, mintRefuseMin(0))
        Input(vintNFile, mintRefuseMax(0))
        Input(vintNFile, mintRefuseMin(1))
        Input(vintNFile, mintRefuseMax(1))

    End Sub
    ''' <summary>
    ''' The line order is caption, accept, range 0 min and max, then range 1 min and max, which is
    ''' the order Load reads back.
    ''' </summary>
    Friend Sub Save(ByVal swr As IO.StreamWriter)

        swr.WriteLine(modCommonFile.IOText(mstrCaption))
        swr.WriteLine(modCommonVar.DataStr(mshoAccept))
        swr.WriteLine(modCommonVar.DataStr(mintRefuseMin(0)))
        swr.WriteLine(modCommonVar.DataStr(mintRefuseMax(0)))
        swr.WriteLine(modCommonVar.DataStr(mintRefuseMin(1)))
        swr.WriteLine(modCommonVar.DataStr(mintRefuseMax(1)))

    End Sub
    Friend Sub Load(ByVal veintVersion As genuVersion, _
                    ByVal srd As IO.StreamReader)

        Select Case veintVersion

            ' V1 and V2 are treated as unexpected, so the fields keep their defaults: caption
            ' Nothing and the numbers zero.
            Case genuVersion.V1, genuVersion.V2

                modMain.UnexpectedCase("")

            Case Else

                mstrCaption = modCommonFile.IOTextRestore( _
                                srd.ReadLine())
                mshoAccept = modCommonVar.DataSho( _
                                srd.ReadLine(), 0)
                mintRefuseMin(0) = modCommonVar.DataInt( _
                                srd.ReadLine(), 0)
                mintRefuseMax(0) = modCommonVar.DataInt( _
                                srd.ReadLine(), 0)
                mintRefuseMin(1) = modCommonVar.DataInt( _
                                srd.ReadLine(), 0)
                mintRefuseMax(1) = modCommonVar.DataInt( _
                                srd.ReadLine(), 0)

        End Select

    End Sub

End Class
Friend Class clsTutorTrait

    Friend mstrCaption As String
    Friend mintRemarkMin As Integer
    Friend mintRemarkMax As Integer
    ''' <summary>
    ''' The values are copied as given, with no check that min is not above max.
    ''' </summary>
    Friend Sub New(ByVal vstrCaption As String, _
                   ByVal vintRemarkMin As Integer, _
                   ByVal vintRemarkMax As Integer)

        MyBase.New()

        mstrCaption = vstrCaption
        mintRemarkMin = vintRemarkMin
        mintRemarkMax = vintRemarkMax

    End Sub

End Class
Friend Class clsTutorBlink

    Friend mstrFolder As String
    Friend mstrFile As String
    Friend mshoIntensity As Short
    Friend mstrRemark As String
    Friend Sub New(ByVal vstrFolder As String, _
                   ByVal vstrFile As String, _
                   ByVal vshoIntensity As Short, _
                   ByVal vstrRemark As String)

        MyBase.New()

        mstrFolder = vstrFolder
        mstrFile = vstrFile
        mshoIntensity = vshoIntensity
        mstrRemark = vstrRemark

    End Sub

End Class
