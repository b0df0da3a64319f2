' Declares empty Friend classes in the downloader region, each collection class beside its
' single-item class; none of them declares any members.
#Region "Downloader"

Friend Class clsZDownloadColls

End Class
Friend Class clsZDownloadColl

End Class

Friend Class clsZDownloadFileDescriptions


End Class
Friend Class clsZDownloadFileDescription


End Class

Friend Class clsZDownloadDpM


End Class
Friend Class clsZDownloadDpMEntry


End Class

Friend Class clsZDownloadFiles


End Class
Friend Class clsZDownloadFile


End Class

Friend Class clsZDownloadHTMLPages


End Class
Friend Class clsZDownloadHTMLPage


End Class
#End Region
