''' <summary>
''' Groups the frequency items of one language and one source list, chosen by menuType, in a sorted
''' array that compares each item's word by binary string comparison. The constructor stores the
''' language and type before calling LoadFromFile, so both are set when loading runs. Dispose
''' releases the sorted array.
''' </summary>
Friend Class clsVFFreqItems


    Friend msoaItems As New clsSortedArray(Of String, clsVFFreqItem)(clsSortedArrayComparer.StrBinary)

    Friend mISOLang As clsISOLang
    Friend meintType As menuType
    Friend mintMaxFreqCategory As Integer

    Friend Enum menuType
        DEU_DeReWo_Lemma
        DEU_DeReWo_Form
        ENG_BNC_Lemma
        ENG_BNC_All
        ENG_BNC_Spoken_ContextGoverned
        ENG_BNC_Spoken_Demographic
        ENG_BNC_Written
        FRA_Lexique_org
        ITA_CoLFIS_Lemma_Total
        ITA_CoLFIS_Lemma_DailyPapers
        ITA_CoLFIS_Lemma_Periodicals
        ITA_CoLFIS_Lemma_Books
        ITA_CoLFIS_Form_Total
        ITA_CoLFIS_Form_DailyPapers
        ITA_CoLFIS_Form_Periodicals
        ITA_CoLFIS_Form_Books
        SPA_Codicach
        MUL_Leipzig
    End Enum

    Friend Sub New(ByVal vISOLang As clsISOLang, ByVal veintType As menuType)
        mISOLang = vISOLang
        meintType = veintType
        LoadFromFile()
    End Sub
    Friend Sub Dispose()
        msoaItems.Dispose()
    End Sub
    Friend Sub LoadFromFile()
    End Sub

    Friend Sub Save(ByVal vstrPF As String)
    End Sub

    Friend Function Load(ByVal vstrPathFile As String) As Integer
    End Function


End Class
