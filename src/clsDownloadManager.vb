' Queues downloads of several kinds (plain files, VF data packs, three wiki index levels and wiki
' VF files) and runs them on a fixed number of BackgroundWorker slots; the caller adds entries,
' then calls Tick repeatedly until Done turns true. Each Tick walks the list in order. It starts
' new entries on free slots and turns retryable failures back into new entries behind a timed
' pause. It marks finished entries as evaluated only while they form an unbroken run from the
' start, and it refreshes the counts and byte totals that Status reports. Each worker's completion
' handler calls Tick again, so a freed slot is filled without waiting for the next outside call.
' Cancel stops running entries and makes Tick return at once until Initialize or another add
' clears the flag.
Option Explicit On
Imports System.ComponentModel

Friend Class clsDownloadManager
    ''' <summary>
    ''' Re-entrancy guard, set for the whole body of Tick, so that a call from a worker's completion
    ''' handler during a pass returns at once.
    ''' </summary>
    Private mblnRunning As Boolean
    ''' <summary>
    ''' Set by Cancel; while true, Tick does nothing. Cleared only by Initialize and by adding an
    ''' entry.
    ''' </summary>
    Private mblnCancel As Boolean
    ''' <summary>
    ''' Set once the leading run of finished entries reaches the last entry; adding an entry clears
    ''' it so Tick resumes.
    ''' </summary>
    Private mblnDone As Boolean
    Private mlblWaiting As Windows.Forms.Label
    Friend mblnUseOldFiles As Boolean
    Private mblnWaitIfEmpty As Boolean
    Private mintWaitSec As Integer

    ''' <summary>
    ''' Entries live at indices 1 to mintNFile, and index 0 is never used. mintMFile is the array's
    ''' upper bound.
    ''' </summary>
    Private mFile() As clsDownloadManagerFile
    Private mintNFile As Integer
    Private mintMFile As Integer
    ''' <summary>
    ''' Index of the last entry in the leading run, meaning the entries before the first new or
    ''' downloading one. Tick sets Done once this reaches mintNFile.
    ''' </summary>
    Private mintIFile As Integer
    Private mintNFileDone As Integer
    ''' <summary>
    ''' Index of the entry whose retry started the current pause; used only to show its retry count
    ''' in the waiting label.
    ''' </summary>
    Private mintRetryFile As Integer
    Private mintNFileLeft As Integer
    Private mstrCurFile As String
    Private msngCurFileProgress As Single
    Private mblnHasNewFiles As Boolean
    Private mblnHasNewVFFiles As Boolean
    Private mblnHasNewWikiIndexFiles As Boolean
    ''' <summary>
    ''' Estimated bytes still to load across new and downloading entries. mblnBytesLeftUnknown means
    ''' at least one of them has no expected length, so the sum is only a lower bound.
    ''' </summary>
    Private mlngBytesLeftSum As Long
    Private mblnBytesLeftUnknown As Boolean
    ''' <summary>
    ''' Tick does no work before this moment. It moves into the future after a retry and is reset to
    ''' now by Initialize and by every add.
    ''' </summary>
    Private mdtmContinue As Date
    Private Enum menuURLResult
        OK_Loaded
        OK_NotLoaded
        Empty = -1
    End Enum

    'Multithreading
    Private mbgwDownload() As BackgroundWorker
    ''' <summary>
    ''' Slot i of mFileOfBgw holds the entry that worker i is loading. Both arrays use indices 1 to
    ''' mintNBgwDownload, so the constructor's count is the number of parallel downloads.
    ''' </summary>
    Private mFileOfBgw() As clsDownloadManagerFile
    Private mintNBgwDownload As Integer

    Friend Sub New(
            ByVal vintNBgwDownload As Integer,
            Optional ByVal vlblWaiting As Windows.Forms.Label = Nothing,
            Optional ByVal vblnUseOldFiles As Boolean = False,
            Optional ByVal vblnWaitIfEmpty As Boolean = False,
            Optional ByVal vintWaitSec As Integer = 60)
        mlblWaiting = vlblWaiting
        mintNBgwDownload = vintNBgwDownload
        ' ReDim takes the upper bound, so each array gets mintNBgwDownload + 1 elements and slot 0
        ' stays unused.
        ReDim mbgwDownload(mintNBgwDownload)
        ReDim mFileOfBgw(mintNBgwDownload)

        mblnUseOldFiles = vblnUseOldFiles
        mblnWaitIfEmpty = vblnWaitIfEmpty
        mintWaitSec = vintWaitSec

        Initialize()
    End Sub

    ''' <summary>
    ''' Empties the queue and clears the cancel, done and pause state; the HasNew flags and any
    ''' worker objects are left as they are.
    ''' </summary>
    Friend Sub Initialize()
        mintMFile = 10
        ReDim mFile(mintMFile)

        mintNFile = 0
        mintIFile = 0
        mintNFileDone = 0
        mblnCancel = False
        mblnDone = False
        mdtmContinue = Now
    End Sub

    Friend Sub AddFile(
            ByVal vstrURL As String,
            ByVal vstrDestPF As String,
            ByVal vstrStatusName As String,
            Optional ByVal vlngExpectedFileLen As Long = 0&)
        ' The destination path doubles as the temporary path in this overload.
        AddFile(New clsDownloadManagerFile(
                Me, clsDownloadManagerFile.menuType.File,
                vstrURL,
                vstrDestPF, vstrDestPF,
                vstrStatusName,
                vlngExpectedFileLen))
    End Sub
    Friend Sub AddFile(
            ByVal vstrURL As String,
            ByVal vstrTempPF As String,
            ByVal vstrDestPF As String,
            ByVal vstrStatusName As String,
            Optional ByVal vlngExpectedFileLen As Long = 0&)
        AddFile(New clsDownloadManagerFile(
                Me, clsDownloadManagerFile.menuType.File,
                vstrURL,
                vstrTempPF, vstrDestPF,
                vstrStatusName,
                vlngExpectedFileLen))
    End Sub
    Friend Sub AddVFDataPack(
            ByVal vstrURL As String,
            ByVal vstrTempPF As String,
            ByVal vstrDestBasePath As String,
            ByVal vstrStatusName As String,
            Optional ByVal vlngExpectedFileLen As Long = 0&)
        AddFile(New clsDownloadManagerFile(
                Me, clsDownloadManagerFile.menuType.VFDataPack,
                vstrURL,
                vstrTempPF, vstrDestBasePath, False,
                vstrStatusName,
                vlngExpectedFileLen))
    End Sub

    Friend Sub AddWikiIndex1(ByVal vWikiRef As clsWikiRef, Optional ByVal vlngExpectedFileLen As Long = 0&)
        ' The wiki item is flagged as queued before its entry is built; the other wiki adds below
        ' do the same.
        vWikiRef.mblnAddedToDownloadManager = True
        AddFile(New clsDownloadManagerFile(
                Me, vWikiRef,
                vlngExpectedFileLen))
    End Sub
    Friend Sub AddWikiIndex2(ByVal vWikiRef As clsWikiRef, ByVal vWikiIndex1Item As clsWikiIndex1Item, Optional ByVal vlngExpectedFileLen As Long = 0&)
        vWikiIndex1Item.mblnAddedToDownloadManager = True
        AddFile(New clsDownloadManagerFile(
                Me, vWikiRef, vWikiIndex1Item,
                vlngExpectedFileLen))
    End Sub
    Friend Sub AddWikiIndex3(ByVal vWikiRef As clsWikiRef, ByVal vWikiIndex2Item As clsWikiIndex2Item, Optional ByVal vlngExpectedFileLen As Long = 0&)
        vWikiIndex2Item.mblnAddedToDownloadManager = True
        AddFile(New clsDownloadManagerFile(
                Me, vWikiRef, vWikiIndex2Item,
                vlngExpectedFileLen))
    End Sub
    Friend Sub AddWikiVF(ByVal vWikiRef As clsWikiRef, ByVal vWikiIndex3Item As clsWebDirFile, ByVal vstrDestPath As String, Optional ByVal vlngExpectedFileLen As Long = 0&)
        vWikiIndex3Item.mblnAddedToDownloadManager = True
        AddFile(New clsDownloadManagerFile(
                Me, vWikiRef, vWikiIndex3Item, vstrDestPath,
                vlngExpectedFileLen))
    End Sub

    ''' <summary>
    ''' Appends to the 1-based list and re-arms the manager. A cancelled or finished manager starts
    ''' working again on the next Tick, and any running retry pause ends.
    ''' </summary>
    Private Sub AddFile(ByVal vNewFile As clsDownloadManagerFile)
        mintNFile = mintNFile + 1
        If mintNFile > mintMFile Then
            ' Grows by half, with the Integer conversion rounding; for example, the eleventh add
            ' on a capacity of 10 gives 11 * 1.5 = 16.5, stored as 16.
            mintMFile = mintNFile * 1.5
            ReDim Preserve mFile(mintMFile)
        End If
        mFile(mintNFile) = vNewFile

        mblnCancel = False
        mblnDone = False
        mdtmContinue = Now
    End Sub

    ''' <summary>
    ''' Ignored and cancelled packs are skipped, so a pack with the same URL can be queued again
    ''' after it was dropped.
    ''' </summary>
    Friend Function ContainsVFDataPack(ByVal vstrURL As String) As Boolean
        Dim vblnContainsVFDataPack As Boolean
        Dim vFile As clsDownloadManagerFile
        Dim vi As Integer

        For vi = 1 To mintNFile
            vFile = mFile(vi)
            If vFile.meintType = clsDownloadManagerFile.menuType.VFDataPack Then
                Select Case vFile.meintStatus
                Case clsDownloadManagerFile.menuStatus.S0_Ignore,
                 clsDownloadManagerFile.menuStatus.S0_Cancelled
                    'don't check
                Case Else
                    If vFile.mstrURL = vstrURL Then
                        vblnContainsVFDataPack = True
                        Exit For
                    End If
                End Select
            End If
        Next
        ContainsVFDataPack = vblnContainsVFDataPack
    End Function

    Friend Function ContainsWikiVF(ByVal vWikiRef As clsWikiRef, ByVal vWikiIndex3Item As clsWebDirFile) As Boolean
        Dim vFile As clsDownloadManagerFile
        Dim vi As Integer
        ContainsWikiVF = False

        For vi = 1 To mintNFile
            vFile = mFile(vi)
            If vFile.meintType = clsDownloadManagerFile.menuType.WikiVF Then
                Select Case vFile.meintStatus
                Case clsDownloadManagerFile.menuStatus.S0_Ignore,
                 clsDownloadManagerFile.menuStatus.S0_Cancelled
                    'don't check
                Case Else
                    ' A match needs the same wiki base URL and the entry's page equal to the
                    ' item's download URL.
                    If vFile.mWikiRef.mstrBaseURL <> vWikiRef.mstrBaseURL Then
                        'don't check
                    ElseIf vFile.mstrWikiPage = vWikiIndex3Item.mstrURLDownload Then
                        ContainsWikiVF = True
                        Exit For
                    End If
                End Select
            End If
        Next
    End Function

    ''' <summary>
    ''' Only entries still new, downloading or downloaded get their own Cancel call.
    ''' </summary>
    Friend Sub Cancel()
        Dim vFile As clsDownloadManagerFile
        Dim vi As Integer

        mblnCancel = True
        For vi = 1 To mintNFile
            vFile = mFile(vi)
            Select Case vFile.meintStatus
            Case clsDownloadManagerFile.menuStatus.S0_Ignore
            Case clsDownloadManagerFile.menuStatus.S0_Cancelled
            Case clsDownloadManagerFile.menuStatus.S4_Evaluated
            Case Else
                vFile.Cancel()
            End Select
        Next
    End Sub

    Friend ReadOnly Property Done As Boolean
        Get
            Return mblnDone
        End Get
    End Property
    ''' <summary>
    ''' Makes one pass over the whole list. The first Select advances each entry's state. The second
    ''' counts the entry toward mintNFileDone and the bytes left using the state just set, so an
    ''' entry evaluated or reset in this pass is counted by its new state.
    ''' </summary>
    Friend Sub Tick()
        Dim vFile As clsDownloadManagerFile
        Dim vi As Integer
        Dim vintBgw As Integer
        Dim vlngBytesLeftSum As Long
        Dim vblnBytesLeftUnknown As Boolean
        Dim vblnEmptyFile1 As Boolean
        Dim vblnFirstNotLoadedLoaded As Boolean
        Dim vblnFirstUnknown As Boolean

        ' A cancelled or finished manager, or a pass already in progress, ends here.
        If mblnCancel Then Return
        If mblnRunning Or mblnDone Then Return
        mblnRunning = True

        ' During a retry pause, the label shows the retry count and the remaining seconds rounded
        ' by CInt, and nothing else happens.
        If Now < mdtmContinue Then
            If Not (mlblWaiting Is Nothing) Then
                mlblWaiting.Text = Tx(Ty("~1. Versuch fehlgeschlagen; Wartezustand: ~2 Sekunden§08928§"),
                        CultStr(mFile(mintRetryFile).mintNRetry, True),
                        CultStr(CInt((mdtmContinue.Subtract(Now)).TotalSeconds), True))
            End If
            mblnRunning = False
            Exit Sub
        End If
        If Not (mlblWaiting Is Nothing) Then mlblWaiting.Text = ""

        'Multithreading
        vblnEmptyFile1 = False
        vblnFirstUnknown = True

        ' Stays true while every entry seen so far is ignored, cancelled, downloaded or evaluated.
        ' The first new or downloading entry ends the leading run for this pass.
        vblnFirstNotLoadedLoaded = True
        vi = 0
        vlngBytesLeftSum = 0
        vblnBytesLeftUnknown = False
        mintNFileDone = 0
        While vi < mintNFile
            vi = vi + 1
            vFile = mFile(vi)
            Select Case vFile.meintStatus
            Case clsDownloadManagerFile.menuStatus.S0_Ignore
                'nothing
            Case clsDownloadManagerFile.menuStatus.S0_Cancelled
                'nothing
            Case clsDownloadManagerFile.menuStatus.S1_New
                ' Once a retry is scheduled in a pass, no new entry starts in that pass, so the
                ' pause holds back the whole queue.
                vblnFirstNotLoadedLoaded = False
                If Not vblnEmptyFile1 Then
                    For vintBgw = 1 To mintNBgwDownload
                        ' A slot counts as free when it is empty or its worker has finished, and a
                        ' finished worker is disposed first. If no slot is free, the entry stays
                        ' S1_New and is tried on a later pass.
                        If Not (mbgwDownload(vintBgw) Is Nothing) Then
                            If Not mbgwDownload(vintBgw).IsBusy Then
                                mbgwDownload(vintBgw).Dispose()
                                mbgwDownload(vintBgw) = Nothing
                            End If
                        End If
                        If mbgwDownload(vintBgw) Is Nothing Then
                            ' The state and the slot's entry are set before RunWorkerAsync, so the
                            ' worker finds its entry in bgw_DoWork and the next pass does not
                            ' start the entry again.
                            vFile.meintStatus = clsDownloadManagerFile.menuStatus.S2_Downloading
                            mFileOfBgw(vintBgw) = vFile
                            mbgwDownload(vintBgw) = New System.ComponentModel.BackgroundWorker
                            AddHandler mbgwDownload(vintBgw).DoWork,
                                AddressOf bgw_DoWork
                            AddHandler mbgwDownload(vintBgw).RunWorkerCompleted,
                                AddressOf bgw_RunWorkerCompleted
                            mbgwDownload(vintBgw).RunWorkerAsync()
                            Exit For
                        End If
                    Next
                End If
            Case clsDownloadManagerFile.menuStatus.S2_Downloading
                ' Status shows the first downloading entry as the current file, but only when no
                ' new entry lies before it.
                If vblnFirstNotLoadedLoaded Then
                    mstrCurFile = vFile.mstrStatusName
                    msngCurFileProgress = vFile.Progress
                End If
                vblnFirstNotLoadedLoaded = False
                If vFile.meintLoadStatus = clsDownloadManagerFile.menuLoadStatus.LoadErrorRetry Then
                    ' With waiting enabled, the entry goes back to S1_New with one more retry and
                    ' a pause is scheduled. Otherwise it is dropped as ignored and counts as done.
                    If mblnWaitIfEmpty Then
                        mintRetryFile = vi
                        vFile.meintStatus = clsDownloadManagerFile.menuStatus.S1_New
                        vFile.mintNRetry = vFile.mintNRetry + 1
                        vblnEmptyFile1 = True
                    Else
                        vFile.meintLoadStatus = clsDownloadManagerFile.menuLoadStatus.LoadErrorIgnore
                        vFile.meintStatus = clsDownloadManagerFile.menuStatus.S0_Ignore
                    End If
                End If
            Case clsDownloadManagerFile.menuStatus.S3_Downloaded
                ' The entry is evaluated, and the HasNew flags raised, only when it is part of the
                ' leading run of finished entries. One that finished ahead of an earlier entry
                ' stays S3_Downloaded until a later pass reaches it. Assigning 1 to a Boolean
                ' gives True.
                If vblnFirstNotLoadedLoaded Then
                    vFile.meintStatus = clsDownloadManagerFile.menuStatus.S4_Evaluated
                    mintIFile = vi
                    mblnHasNewFiles = 1
                    Select Case vFile.meintType
                    Case clsDownloadManagerFile.menuType.WikiIndex1,
                         clsDownloadManagerFile.menuType.WikiIndex2,
                         clsDownloadManagerFile.menuType.WikiIndex3
                        mblnHasNewWikiIndexFiles = 1
                    Case clsDownloadManagerFile.menuType.VFDataPack,
                         clsDownloadManagerFile.menuType.WikiVF
                        mblnHasNewVFFiles = 1
                    End Select
                End If
            Case clsDownloadManagerFile.menuStatus.S4_Evaluated
                'nothing
            End Select

            Select Case vFile.meintStatus
            Case clsDownloadManagerFile.menuStatus.S0_Ignore,
                 clsDownloadManagerFile.menuStatus.S0_Cancelled
                mintNFileDone = mintNFileDone + 1
            Case clsDownloadManagerFile.menuStatus.S1_New,
                 clsDownloadManagerFile.menuStatus.S2_Downloading
                mintNFileDone += 0
                ' No length is known when the expected length is zero or less, and the full length
                ' counts when progress is 0. Otherwise only the unloaded share counts: for
                ' example, 2,000,000 bytes at 25 percent progress adds 2,000,000 * 0.75 =
                ' 1,500,000.
                If vFile.mlngExpectedFileLen <= 0 Then
                    vblnBytesLeftUnknown = True
                ElseIf vFile.msngProgress = 0.0 Then
                    vlngBytesLeftSum += vFile.mlngExpectedFileLen
                Else
                    vlngBytesLeftSum += vFile.mlngExpectedFileLen * CDbl((100.0F - vFile.msngProgress) / 100.0F)
                End If
            Case clsDownloadManagerFile.menuStatus.S3_Downloaded
                mintNFileDone += 0
            Case clsDownloadManagerFile.menuStatus.S4_Evaluated
                mintNFileDone = mintNFileDone + 1
            Case Else
                UnexpectedCase("")
            End Select
            ' Any entry still inside the leading run moves mintIFile forward, whatever its state.
            If vblnFirstNotLoadedLoaded Then
                mintIFile = vi
            End If
        End While
        mlngBytesLeftSum = vlngBytesLeftSum
        mblnBytesLeftUnknown = vblnBytesLeftUnknown
        If vblnEmptyFile1 Then mdtmContinue = Now.Add(New TimeSpan(0, 0, mintWaitSec))
        ' With no entries, the loop does not run and 0 >= 0 sets Done at once. The current-file
        ' fields are cleared so Status shows no name.
        If mintIFile >= mintNFile Then
            mstrCurFile = ""
            msngCurFileProgress = 0.0
            mblnDone = True
        End If
        mblnRunning = False
    End Sub

    'Multithreading
    Private Sub bgw_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs)
        Dim vFile As clsDownloadManagerFile
        Dim vintBgw As Integer
        vFile = Nothing
        ' Runs on the worker thread and finds its entry by matching the sending worker against the
        ' slots.
        For vintBgw = 1 To mintNBgwDownload
            If sender Is mbgwDownload(vintBgw) Then
                vFile = mFileOfBgw(vintBgw)
                Exit For
            End If
        Next
        If Not (vFile Is Nothing) Then vFile.Download()
    End Sub

    Private Sub bgw_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs)
        ' A completed worker triggers a fresh pass, so its slot goes to the next new entry at
        ' once; the call is skipped while a pass is already under way.
        If Not mblnRunning Then Tick()
    End Sub

    Friend Function ContainsURL(ByVal vstrURL As String) As Boolean
        Dim vblnContainsURL As Boolean
        Dim vi As Integer
        vblnContainsURL = False
        For vi = 1 To mintNFile
            ' Unlike the two checks above, this matches entries of any type and state, including
            ' ignored and cancelled ones.
            If mFile(vi).mstrURL = vstrURL Then
                vblnContainsURL = True
                Exit For
            End If
        Next
        Return vblnContainsURL
    End Function

    Friend ReadOnly Property Status As String
        Get
            Dim vintNFileLeft As Integer
            Dim vstrStatus As String
            Dim vstrCurFileName As String

            If mblnCancel Then
                Return Ty("Vorgang abgebrochen.§08929§")
            End If
            ' Downloaded entries that are not yet evaluated still count as left.
            vintNFileLeft = mintNFile - mintNFileDone
            Select Case vintNFileLeft
            Case Is <= 0
                vstrStatus = Ty("Bereit.§08930§")
            Case 1
                vstrStatus = Ty("Noch 1 Datei§08931§")
            Case Else
                vstrStatus = Tx(Ty("Noch ~1 Dateien§08932§"), CultStr(vintNFileLeft, True))
            End Select
            ' The byte total is shown only when positive, and with a ">" prefix when some lengths
            ' are unknown.
            If mlngBytesLeftSum > 0 Then
                If mblnBytesLeftUnknown Then
                    vstrStatus = vstrStatus & " " & Tx("(> ~1)", CultFileLength(mlngBytesLeftSum))
                Else
                    vstrStatus = vstrStatus & " " & Tx("(~1)", CultFileLength(mlngBytesLeftSum))
                End If
            End If
            If vintNFileLeft > 0 And Len(mstrCurFile) > 0 Then
                vstrCurFileName = vbCrLf & NoSuffixVTCur(mstrCurFile)
                Return Tx("~1: ~2", vstrStatus, vstrCurFileName)
            Else
                Return vstrStatus
            End If
        End Get
    End Property

    ''' <summary>
    ''' Tick only ever raises these flags; clearing them is up to the caller through the setters.
    ''' </summary>
    Friend Property HasNewFiles As Boolean
        Get
            Return mblnHasNewFiles
        End Get
        Set(ByVal value As Boolean)
            mblnHasNewFiles = value
        End Set
    End Property

    Friend Property HasNewVFFiles As Boolean
        Get
            Return mblnHasNewVFFiles
        End Get
        Set(ByVal value As Boolean)
            mblnHasNewVFFiles = value
        End Set
    End Property

    Friend Property HasNewWikiIndexFiles As Boolean
        Get
            Return mblnHasNewWikiIndexFiles
        End Get
        Set(ByVal value As Boolean)
            mblnHasNewWikiIndexFiles = value
        End Set
    End Property

End Class
