' Holds one entry of an audio playlist: file and language numbers, a vocabulary ID with its
' word/phrase flag, a media signature and a sort key. An entry is built empty, derived from
' another entry, or read back by the version-aware constructor. Save writes six lines in exactly
' the order Load reads them.
#Region ":GENERAL COMMENT"
#Region "#DOKUMENTATION"
#Region "Beschreibung"
'..............................................................................
'
' Item in an audio list for playing
'
' [mintVocID] is the ID of word or phrase, determined with [mblnIsPhr]
'
'..............................................................................
#End Region
#End Region
#End Region

Friend Class clsAudioListInstance

#Region ":MODULE VARIABLES & CONSTANTS"
#Region ":PUBLIC DATA CONTAINER"
    Friend mintFile As Integer
    Friend mintLang As Integer
    Friend mintVocID As Integer
    Friend mblnIsPhr As Boolean

    Friend mVMedsSignature As clsVMedsSignature
    Friend mstrSortKey As String
#End Region
#End Region

#Region ":CONSTRUCTION & DESTRUCTION"
    Friend Sub New()
        ' already done: Nothing
    End Sub

    ''' <summary>
    ''' Takes file, language and ID from the model, but the phrase flag, signature and sort key from
    ''' the arguments, so one model can yield several entries.
    ''' </summary>
    Friend Sub New(ByVal vModel As clsAudioListInstance, ByVal vblnIsPhr As Boolean, ByVal vVMedsSignature As clsVMedsSignature, ByVal vstrSortKey As String)
        mintFile = vModel.mintFile
        mintLang = vModel.mintLang
        mintVocID = vModel.mintVocID
        mblnIsPhr = vblnIsPhr

        mVMedsSignature = vVMedsSignature
        mstrSortKey = vstrSortKey
    End Sub

    Friend Sub New(ByVal veintVersion As genuVersion, ByVal srd As IO.StreamReader)
        Load(veintVersion, srd)
    End Sub
#End Region

#Region ":DATA I/O"
    Friend Sub Save(ByVal swr As IO.StreamWriter)
        swr.WriteLine(DataStr(mintFile))
        swr.WriteLine(DataStr(mintLang))
        swr.WriteLine(DataStr(mintVocID))
        swr.WriteLine(DataStr(mblnIsPhr))

        swr.WriteLine(modCommonFile.IOText(mVMedsSignature.ToStringV))
        swr.WriteLine(modCommonFile.IOText(mstrSortKey))
    End Sub

    Private Sub Load(ByVal veintVersion As genuVersion, ByVal srd As IO.StreamReader)
        Select Case veintVersion
            Case genuVersion.V1, genuVersion.V2
                ' Old formats V1 and V2 are reported as unexpected and nothing is read, so every
                ' field keeps its default.
                UnexpectedCase("")

            Case Else
                mintFile = DataInt(srd.ReadLine, 0)
                mintLang = DataInt(srd.ReadLine, 0)
                mintVocID = DataInt(srd.ReadLine, 0)
                mblnIsPhr = DataBln(srd.ReadLine)

                ' The signature is rebuilt from the text line that Save produced with ToStringV.
                mVMedsSignature = New clsVMedsSignature(modCommonFile.IOTextRestore(srd.ReadLine))
                mstrSortKey = modCommonFile.IOTextRestore(srd.ReadLine)
        End Select
    End Sub
#End Region

End Class
