''' <summary>
''' Holds one choice of a fill-in gap: its text and a signature that may be Nothing. A choice is
''' created from values, read from a stream, or copied from another choice. Save writes two lines,
''' the text and then the signature or an empty text, and Load reads them back in the same order.
''' </summary>
Friend Class clsFillChoice
    Friend mstrText As String
    Friend mVMedsSignature As clsVMedsSignature

    Friend Sub New(ByVal vstrText As String, ByVal vVMedsSignature As clsVMedsSignature)
        mstrText = vstrText
        mVMedsSignature = vVMedsSignature
    End Sub

    Friend Sub New(ByVal veintVersion As modMain.genuVersion, ByVal srd As IO.StreamReader)
        Load(veintVersion, srd)
    End Sub

    Friend Sub New(ByVal vSource As clsFillChoice)
        CopyFrom(vSource)
    End Sub

    Friend Sub Clear()
        mstrText = ""
        mVMedsSignature = Nothing
    End Sub

    Friend Sub CopyFrom(ByVal vSource As clsFillChoice)
        mstrText = vSource.mstrText
        If vSource.mVMedsSignature Is Nothing Then
            mVMedsSignature = Nothing
        Else
            ' A new signature object is built from the source's, so the two choices do not hold
            ' the same instance.
            mVMedsSignature = New clsVMedsSignature(vSource.mVMedsSignature)
        End If
    End Sub

    ''' <summary>
    ''' Exchanges the text and the signature reference with vSwap, without making copies.
    ''' </summary>
    Friend Sub Swap(ByVal vSwap As clsFillChoice)
        Dim VMedsSignatureBuffer As clsVMedsSignature

        modCommonVar.SwapStr(mstrText, vSwap.mstrText)
        VMedsSignatureBuffer = mVMedsSignature
        mVMedsSignature = vSwap.mVMedsSignature
        vSwap.mVMedsSignature = VMedsSignatureBuffer
    End Sub

    Friend Sub Save(ByVal swr As IO.StreamWriter)
        swr.WriteLine(IOText(mstrText))
        If mVMedsSignature Is Nothing Then
            swr.WriteLine(IOText(""))
        Else
            swr.WriteLine(mVMedsSignature.ToStringV)
        End If
    End Sub

    Friend Sub Load(ByVal veintVersion As genuVersion, ByVal srd As IO.StreamReader)
        Dim strSignature As String

        Select Case veintVersion
            ' Versions V1 and V2 are handed to UnexpectedCase, and nothing is read.
            Case genuVersion.V1, genuVersion.V2
                UnexpectedCase("")
            Case Else
                mstrText = IOTextRestore(srd.ReadLine)
                strSignature = IOTextRestore(srd.ReadLine)
                ' An empty signature line restores Nothing, matching what Save writes when there
                ' is no signature.
                If strSignature = "" Then
                    mVMedsSignature = Nothing
                Else
                    mVMedsSignature = New clsVMedsSignature(strSignature)
                End If
        End Select
    End Sub
End Class
