' Carries the progress and statistics of a smart-mobile output run from a BackgroundWorker to its
' progress handler. Refresh reports mdblProgress and passes this object as the user state, so the
' handler reads captions, task text and counters directly from these fields. Counters exist per
' output folder, cleared by SetNewFolder, and as totals, cleared only by ResetStat. FileCreated
' and FileDeleted move both levels together.
Imports System.ComponentModel

Friend Class clsSmartMobileStatus
    Friend mbgwSmartMobile As BackgroundWorker
    Friend mblnIsVideo As Boolean
    Friend mdblProgress As Double
    Friend mstrPath As String
    Friend mstrFolder As String
    Friend mstrFile As String
    Friend mstrEntryCaption1 As String
    Friend mstrEntryCaption2 As String
    Friend mintOutputFolderFileCount As Integer
    Friend mlngOutputFolderLength As Long
    Friend mintTotalFileCount As Integer
    Friend mlngTotalLength As Long
    Friend msngOutputVideoDuration_sec As Single
    Friend msngTotalVideoDuration_sec As Single
    Friend mlngOutputVideoLength As Long
    Friend mlngTotalVideoLength As Long
    Friend mlngOutputWavFileLength As Long
    Friend mlngTotalWavFileLength As Long
    Friend mlngTotalMP3FileLength As Long
    Friend mintNAbf As Integer
    Friend mstrTask As String
    Friend mGraphState As clsGraphState

    Friend Sub New(vbgwSmartMobile As BackgroundWorker, vblnIsVideo As Boolean)

        mbgwSmartMobile = vbgwSmartMobile
        mblnIsVideo = vblnIsVideo

        mGraphState = New clsGraphState
    End Sub

    Friend Sub Dispose()
        mGraphState.Dispose()
    End Sub

    ''' <summary>
    ''' Clears the text fields and graph state but keeps the file and size counters, which ResetStat
    ''' clears.
    ''' </summary>
    Friend Sub Reset()
        mdblProgress = 0
        mstrPath = ""
        mstrFolder = ""
        mstrFile = ""
        mstrEntryCaption1 = ""
        mstrEntryCaption2 = ""
        mstrTask = ""

        mGraphState.Clear()
    End Sub

    Friend Sub ResetStat()
        mintOutputFolderFileCount = 0
        mlngOutputFolderLength = 0
        mlngTotalLength = 0
        mintTotalFileCount = 0
        msngOutputVideoDuration_sec = 0
        msngTotalVideoDuration_sec = 0
        mlngOutputVideoLength = 0
        mlngTotalVideoLength = 0
        mlngOutputWavFileLength = 0
        mlngTotalWavFileLength = 0
        mlngTotalMP3FileLength = 0
    End Sub

    ''' <summary>
    ''' Resets only the folder counters, so the totals keep accumulating across folders.
    ''' </summary>
    Friend Sub SetNewFolder(vstrPathPIC As String, vstrNewFolderName As String)
        mstrPath = vstrPathPIC
        mstrFolder = vstrNewFolderName
        ClearFileAndEntry()

        mintOutputFolderFileCount = 0
        mlngOutputFolderLength = 0
    End Sub

    Friend Sub SetTaskMain()
        mstrTask = Ty("Grafik-Dateien zusammenstellen ...§08801§")
    End Sub

    Friend Sub ClearFileAndEntry()
        mstrFile = ""
        mstrEntryCaption1 = ""
        mstrEntryCaption2 = ""
    End Sub

    ''' <summary>
    ''' Nothing is reported without a worker. CInt rounds the progress to the nearest integer, with
    ''' .5 going to the even value. ReportProgress throws if the worker's WorkerReportsProgress is
    ''' False.
    ''' </summary>
    Friend Sub Refresh()
        If mbgwSmartMobile IsNot Nothing Then _
            mbgwSmartMobile.ReportProgress(CInt(mdblProgress), Me)
    End Sub

    ''' <summary>
    ''' Example: files of 1000 and 500 bytes in a fresh folder give a folder count of 2 and a length
    ''' of 1500, added on top of the running totals.
    ''' </summary>
    Friend Sub FileCreated(vlngFileSize As Long)
        mintOutputFolderFileCount += 1
        mlngOutputFolderLength += vlngFileSize

        mintTotalFileCount += 1
        mlngTotalLength += vlngFileSize
    End Sub

    Friend Sub FileDeleted(vlngFileSize As Long)
        mintOutputFolderFileCount -= 1
        mlngOutputFolderLength -= vlngFileSize

        mintTotalFileCount -= 1
        mlngTotalLength -= vlngFileSize
    End Sub


End Class
