''' <summary>
''' Tracks the progress of extracting a series of data packs and the files inside them, keeps a
''' running text log, and pushes each change to a BackgroundWorker with itself as the user state.
''' Callers run StartDataPack, then StartFile, SetFilePos and FinishFile for each file, then
''' FinishDataPack, so counters and sizes stay in step.
''' </summary>
Friend Class clsExtractStatus
    ''' <summary>
    ''' Refresh reports through this worker, so it must have WorkerReportsProgress enabled or
    ''' ReportProgress throws InvalidOperationException.
    ''' </summary>
    Friend mbgwExtract As System.ComponentModel.BackgroundWorker
    ''' <summary>
    ''' Holds the folder of the previous data pack, so the folder heading is written to the log only
    ''' when the folder changes.
    ''' </summary>
    Private mstrLastPath As String
    Private mintNDataPack, mintIDataPack As Int32
    Private mlngTotalDataPackSize As Int64
    ''' <summary>
    ''' Sum of the full sizes of finished data packs, whatever their files actually added up to.
    ''' </summary>
    Private mlngTotalDataPackSizeDone As Int64
    Private mstrCurDataPackCaption As String
    Private mlngCurDataPackSize As Int64
    ''' <summary>
    ''' Sum of the full sizes of finished files in the current data pack.
    ''' </summary>
    Private mlngCurDataPackSizeDone As Int64
    Private mintNFile, mintIFile As Int32
    Private mstrCurFileCaption As String
    Private mlngCurFileSize As Int64
    Private mlngCurFileSizeDone As Int64
    ''' <summary>
    ''' The log grows by appending and is not cleared here; Show copies all of it into the text box.
    ''' </summary>
    Private mstbLog As New System.Text.StringBuilder
    ''' <summary>
    ''' Time the log text box was last filled; Show uses it to limit refreshes.
    ''' </summary>
    Private mdtmLastShow As Date

    Friend Sub New(ByVal vExtract As clsExtract,
                   ByVal vbgwExtract As System.ComponentModel.BackgroundWorker)
        mbgwExtract = vbgwExtract
        mintNDataPack = vExtract.DataPackCount
        mlngTotalDataPackSize = vExtract.TotalDataPackSize
        mlngTotalDataPackSizeDone = 0
        mstrLastPath = ""
        ' The minimum date marks that the log has never been shown, so Show's first throttled
        ' refresh happens at once.
        mdtmLastShow = DtmMinValue()
    End Sub

    Friend Sub StartDataPack(ByVal vstrDataPackPF As String,
                             ByVal vlngDataPackSize As Int64,
                             ByVal vintNFile As Int32)
        mintIDataPack += 1
        ' The caption is the pack's file name with its suffix removed.
        mstrCurDataPackCaption = NoSuffix(FileOf(vstrDataPackPF), SuffixOfFile(vstrDataPackPF, True), False)
        mlngCurDataPackSize = vlngDataPackSize
        mlngCurDataPackSizeDone = 0
        ' Resets the per-file state, because file indexes and sizes count within one data pack
        ' only.
        mintIFile = 0
        mintNFile = vintNFile
        mstrCurFileCaption = ""
        mlngCurFileSize = 0
        ' The empty start value makes the first pack write a heading for any folder that differs
        ' from the empty string.
        If mstrLastPath <> PathOf(vstrDataPackPF) Then
            mstrLastPath = PathOf(vstrDataPackPF)
            mstbLog.AppendLine()
            mstbLog.AppendLine(Tx(Ty("Ordner: ~1§08107§"), mstrLastPath))
        End If
        mstbLog.AppendLine()
        mstbLog.AppendLine("* " & Tx(Ty("Download-Paket '~1'§08108§"), mstrCurDataPackCaption))
        Refresh()
    End Sub

    Friend Sub FinishDataPack()
        ' Adds the pack's declared size, not the file sizes, so overall progress reaches exactly
        ' this pack's share even if its files sum to less.
        mlngTotalDataPackSizeDone += mlngCurDataPackSize
        mlngCurDataPackSizeDone = 0
        ' An empty caption makes Show display the pack line without a name until the next
        ' StartDataPack.
        mstrCurDataPackCaption = ""
        mlngCurDataPackSize = 0
        Refresh()
    End Sub

    Friend Sub StartFile(ByVal vstrDestFolderFile As String,
                         ByVal vlngFileSize As Int64)
        mintIFile += 1
        mstrCurFileCaption = vstrDestFolderFile
        mlngCurFileSize = vlngFileSize
        mlngCurFileSizeDone = 0
        ' Append leaves the line open; FinishFile completes it with the result text.
        mstbLog.Append("  - " & Tx(Ty("Datei '~1'§08109§"), mstrCurFileCaption))
        Refresh()
    End Sub

    Friend Sub SetFilePos(ByVal vlngPos As Int64)
        ' The position is absolute within the current file, not an increment; it counts toward
        ' both progress bars until FinishFile.
        mlngCurFileSizeDone = vlngPos
        Refresh()
    End Sub

    Friend Sub FinishFile(ByVal veintResult As menuResult)
        ' Adds the full file size whatever position was last reported, then clears the in-file
        ' position so it is not counted twice.
        mlngCurDataPackSizeDone += mlngCurFileSize
        mlngCurFileSizeDone = 0
        mstrCurFileCaption = ""
        mlngCurFileSize = 0
        ' Skipped, Identical and UnexpectedCase all log the same "already present" text. Unknown
        ' calls UnexpectedCase and only ends the open log line.
        Select Case veintResult
            Case menuResult.Extracted : mstbLog.AppendLine("  ->  " & Ty("extrahiert§08110§"))
            Case menuResult.Renamed : mstbLog.AppendLine("  ->  " & Ty("umbenannt§08111§"))
            Case menuResult.Skipped,
                 menuResult.Identical,
                 menuResult.UnexpectedCase : mstbLog.AppendLine("  ->  " & Ty("bereits vorhanden§08112§"))
            Case menuResult.Unknown : UnexpectedCase("") : mstbLog.AppendLine()
        End Select
        Refresh()
    End Sub

    Friend Sub Refresh()
        ' Rounds the overall percentage to Int32 for ReportProgress. Passing Me lets the
        ' ProgressChanged handler call Show on the form's thread.
        mbgwExtract.ReportProgress(CInt(ProgressDataPacks), Me)
    End Sub

    Private ReadOnly Property ProgressDataPacks() As Double
        Get
            If mlngTotalDataPackSize = 0 Then Return 0
            ' Combines finished packs, finished files of the current pack and the position in the
            ' current file. For example, a total of 1000 with 400, 100 and 50 done gives 55. The
            ' zero guard above avoids dividing by zero when there are no packs.
            Return (mlngTotalDataPackSizeDone + mlngCurDataPackSizeDone + mlngCurFileSizeDone) /
                mlngTotalDataPackSize * 100
        End Get
    End Property

    Private ReadOnly Property ProgressFiles() As Double
        Get
            If mlngCurDataPackSize = 0 Then Return 0
            ' Shows progress within the current pack only. It returns 0 between packs, when
            ' FinishDataPack has reset the pack size.
            Return (mlngCurDataPackSizeDone + mlngCurFileSizeDone) /
                mlngCurDataPackSize * 100
        End Get
    End Property

    ''' <summary>
    ''' Fills the form's labels and both progress bars on every call. The log text box is updated
    ''' fully when vblnShowLongLog is set, otherwise only under the throttle below.
    ''' </summary>
    Friend Sub Show(ByVal frm As frmExtract, ByVal vblnShowLongLog As Boolean)
        If String.IsNullOrEmpty(mstrCurDataPackCaption) Then
            frm.lblDataPacks.Text = Tx(Ty("Download ~1 von ~2§08113§"),
                CultStr(mintIDataPack, True), CultStr(mintNDataPack, True))
        Else
            frm.lblDataPacks.Text = Tx(Ty("Download ~1 von ~2: ~3§08114§"),
                CultStr(mintIDataPack, True), CultStr(mintNDataPack, True), mstrCurDataPackCaption)
        End If
        ' The file label is cleared between files, because FinishFile empties the caption.
        If String.IsNullOrEmpty(mstrCurFileCaption) Then
            frm.lblFiles.Text = ""
        Else
            frm.lblFiles.Text = Tx(Ty("Datei ~1 von ~2: ~3§08115§"),
                CultStr(mintIFile, True), CultStr(mintNFile, True), mstrCurFileCaption)
        End If
        frm.mProgressDataPacks.Value = ProgressDataPacks
        frm.mProgressFiles.Value = ProgressFiles
        ' The forced path always rewrites the log and moves the caret to the end, so the newest
        ' lines are visible.
        If vblnShowLongLog Then
            frm.txtLog.Text = mstbLog.ToString
            mdtmLastShow = Now
            frm.txtLog.SelectionStart = Len(frm.txtLog.Text)
        ElseIf mstbLog.Length > 10000 Then
        ElseIf mstbLog.Length = frm.txtLog.Text.Length Then
        ElseIf mdtmLastShow = DtmMinValue() _
            Or Now.Subtract(mdtmLastShow).TotalSeconds > 0.2 Then
            frm.txtLog.Text = mstbLog.ToString
            frm.txtLog.SelectionStart = Len(frm.txtLog.Text)
            mdtmLastShow = Now
        End If
    End Sub

    ''' <summary>
    ''' Skipped is 0 and Unknown is -1, so a value left at the default reads as Skipped, not
    ''' Unknown.
    ''' </summary>
    Friend Enum menuResult
        Unknown = -1
        Skipped = 0
        Identical = 1
        Renamed = 2
        Extracted = 3
        UnexpectedCase = 4
    End Enum
End Class

''' <summary>
''' Counters filled in by the extraction code, turned into user-facing summary text. SummaryVoc and
''' SummaryPackages read them and do not change them.
''' </summary>
Friend Class clsExtractStat
    Friend mintFilesRenamed As Int32
    Friend mintFilesExtracted As Int32
    Friend mintFilesTotal As Int32
    Friend mintFilesIdentical As Int32
    Friend mintFilesError As Int32
    ''' <summary>
    ''' This text is placed as-is into the error sentence, so any separators between file names must
    ''' already be in it.
    ''' </summary>
    Friend mstbErrorFiles As New System.Text.StringBuilder
    Public Sub New()
    End Sub

    ''' <summary>
    ''' Builds one paragraph per category that has a nonzero count, in the order extracted,
    ''' identical, renamed, error. Each category picks one of four texts, for one or many, and for
    ''' all files or only some. For example, with a total of 3, an extracted count of 3 gives the
    ''' unnumbered "all" text and a count of 2 gives the numbered text with 2. A total of 0 falls
    ''' into the plural opening with the number 0.
    ''' </summary>
    Friend Function SummaryVoc(ByVal vstrFoundInLocation As String,
                               ByVal vInstallInfo As clsInstallInfo) As String
        Dim strText As String = ""
        If mintFilesTotal = 1 Then
            strText = Tx(Ty("Der+V+trainer hat eine neue V+datei ~1 gefunden.§04845§"),
                vstrFoundInLocation) & vbNewLine & vbNewLine
        Else
            strText = Tx(Ty("Der+V+trainer hat ~1 neue V+dateien ~2 gefunden.§04846§"),
                CultStr(mintFilesTotal), vstrFoundInLocation) & vbNewLine & vbNewLine
        End If
        If mintFilesExtracted > 0 Then
            If mintFilesExtracted = 1 Then
                If mintFilesExtracted = mintFilesTotal Then
                    strText &= Ty("Die V+datei wurde in das Programm aufgenommen und kann jetzt verwendet werden.§04847§") & vbNewLine & vbNewLine
                Else
                    strText &= Ty("1 V+datei wurde in das Programm aufgenommen und kann jetzt verwendet werden.§04848§") & vbNewLine & vbNewLine
                End If
            Else
                If mintFilesExtracted = mintFilesTotal Then
                    strText &= Ty("Die V+dateien wurden in das Programm aufgenommen und können jetzt verwendet werden.§04849§") & vbNewLine & vbNewLine
                Else
                    strText &= Tx(Ty("~1 V+dateien wurden in das Programm aufgenommen und können jetzt verwendet werden.§04850§"), CultStr(mintFilesExtracted)) & vbNewLine & vbNewLine
                End If
            End If
        End If
        If mintFilesIdentical > 0 Then
            If mintFilesIdentical = 1 Then
                If mintFilesIdentical = mintFilesTotal Then
                    strText &= Ty("Die V+datei war jedoch bereits vorhanden und wurde daher gelöscht.§04851§") & vbNewLine & vbNewLine
                Else
                    strText &= Ty("1 V+datei war bereits vorhanden und wurde daher gelöscht.§04852§") & vbNewLine & vbNewLine
                End If
            Else
                If mintFilesIdentical = mintFilesTotal Then
                    strText &= Ty("Die V+dateien waren jedoch bereits vorhanden und wurden daher gelöscht.§04853§") & vbNewLine & vbNewLine
                Else
                    strText &= Tx(Ty("~1 V+dateien waren bereits vorhanden und wurden daher gelöscht.§04854§"), CultStr(mintFilesIdentical)) & vbNewLine & vbNewLine
                End If
            End If
        End If
        If mintFilesRenamed > 0 Then
            If mintFilesRenamed = 1 Then
                If mintFilesRenamed = mintFilesTotal Then
                    strText &= Ty("Die V+datei musste umbenannt werden, da eine gleichnamige Datei bereits existiert.§04855§") & vbNewLine & vbNewLine
                Else
                    strText &= Ty("1 V+datei musste umbenannt werden, da eine gleichnamige Datei bereits existiert.§04856§") & vbNewLine & vbNewLine
                End If
            Else
                If mintFilesRenamed = mintFilesTotal Then
                    strText &= Ty("Die V+dateien mussten umbenannt werden, da eine gleichnamige Datei bereits existiert.§04857§") & vbNewLine & vbNewLine
                Else
                    strText &= Tx(Ty("~1 V+dateien mussten umbenannt werden, da eine gleichnamige Datei bereits existiert.§04858§"), CultStr(mintFilesRenamed)) & vbNewLine & vbNewLine
                End If
            End If
        End If
        ' The error texts are appended without trailing blank lines, unlike the other paragraphs,
        ' and always include the collected error file names.
        If mintFilesError > 0 Then
            If mintFilesError = 1 Then
                If mintFilesError = mintFilesTotal Then
                    strText &= Tx(Ty("Die V+datei konnte jedoch nicht in das Programm aufgenommen werden, da ein Fehler{{error}} aufgetreten ist: ~1.§04859§"),
                        mstbErrorFiles.ToString())
                Else
                    strText &= Tx(Ty("1 V+datei konnte nicht in das Programm aufgenommen werden, da ein Fehler{{error}} aufgetreten ist: ~1.§04860§"),
                        mstbErrorFiles.ToString())
                End If
            Else
                If mintFilesError = mintFilesTotal Then
                    strText &= Tx(Ty("Die V+dateien konnten jedoch nicht in das Programm aufgenommen werden, da ein Fehler{{error}} aufgetreten ist: ~1.§04861§"),
                        mstbErrorFiles.ToString())
                Else
                    strText &= Tx(Ty("~1 V+dateien konnten nicht in das Programm aufgenommen werden, da ein Fehler{{error}} aufgetreten ist: ~2.§04862§"),
                        CultStr(mintFilesError), mstbErrorFiles.ToString())
                End If
            End If
        End If
        Return strText
    End Function

    ''' <summary>
    ''' Lists each data pack by its file name without the V5 pack suffix. It then adds one sentence
    ''' about how many contained files were taken in, followed by the note about the backup suffix.
    ''' </summary>
    Friend Function SummaryPackages(ByVal vstrDataPackPF() As String,
                                    ByVal vstrSourcePath As String,
                                    ByVal vInstallInfo As clsInstallInfo) As String
        Dim stb As New System.Text.StringBuilder
        If vstrDataPackPF.Length = 1 Then
            stb.Append(Tx(Ty("Der+V+trainer hat ein neues Download-Paket im Ordner '~1' gefunden:§08116§"),
                          vstrSourcePath) & vbNewLine & vbNewLine)
        Else
            stb.Append(Tx(Ty("Der+V+trainer hat ~1 neue Download-Pakete im Ordner '~2' gefunden:§08117§"),
                          CultStr(vstrDataPackPF.Length), vstrSourcePath) & vbNewLine & vbNewLine)
        End If
        Dim blnV5 As Boolean = True
        For Each strDataPackPF As String In vstrDataPackPF
            stb.AppendLine("  *  " & NoSuffix(FileOf(strDataPackPF), gstrSUFFIX_LVX(genuVersion.V5), False))
            blnV5 = False
        Next
        stb.Append(vbNewLine)
        ' A total of 0 adds no sentence. If all files were extracted, the "all taken in" text is
        ' used. A partial count such as 2 of 5 uses the numbered text, and 0 extracted of a
        ' nonzero total uses the "all already present" text.
        If mintFilesTotal = 0 Then
        ElseIf mintFilesExtracted = mintFilesTotal Then
            stb.Append(Ty("Die darin enthaltenen Dateien wurden in das Programm aufgenommen und können jetzt verwendet werden.§08118§") & vbNewLine & vbNewLine)
        ElseIf mintFilesExtracted > 0 Then
            stb.Append(Tx(Ty("~1 von ~2 Dateien wurden neu in das Programm aufgenommen und können jetzt verwendet werden.§08119§"),
                          CultStr(mintFilesExtracted), CultStr(mintFilesTotal)) & vbNewLine & vbNewLine)
        Else
            stb.Append(Ty("Die darin enthaltenen Dateien sind jedoch alle bereits vorhanden.§08120§") & vbNewLine & vbNewLine)
        End If
        ' The singular text is chosen only for exactly one pack; an empty array gets the plural
        ' wording.
        If vstrDataPackPF.Length = 1 Then
            stb.Append(Tx(Ty("Das Download-Paket wurde mit der Dateiendung '~1' versehen. Bitte archivieren Sie diese Datei, um das Download-Paket bei Bedarf neu installieren zu können.§08121§"),
                              gstrSUFFIX_BACKUP(genuVersion.V5)))
        Else
            stb.Append(Tx(Ty("Die Download-Pakete wurden mit der Dateiendung '~1' versehen. Bitte archivieren Sie diese Dateien, um die Download-Pakete bei Bedarf neu installieren zu können.§08122§"),
                              gstrSUFFIX_BACKUP(genuVersion.V5)))
        End If
        Return stb.ToString()
    End Function
End Class
