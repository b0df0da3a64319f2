''' <summary>
''' Column captions of the vocabulary table; the two languages are numbered 1 and 2 as everywhere
''' in the file (clsEvalDir.mCapt).
''' </summary>
Friend Class clsDBVoc
    Friend Enum genuCapt
        Lang1 = 1
        Lang2 = 2
    End Enum
End Class
