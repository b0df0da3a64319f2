''' <summary>
''' Represents one music file, either a standalone file in a folder or an entry in a media
''' collection, together with its metadata, a format derived from the suffix and a display caption.
''' The constructors and Clear set the suffix through the Suffix property, which also sets the
''' format, and set the caption through Caption, which keeps a cached hash in step. Save writes the
''' name and metadata as six lines. Info builds a localized description. PlaybackPathFile and
''' PlaybackPathFilePCM resolve a playable path, and CaptionAndPrivateMatch compares two entries by
''' caption and by whether they are personal.
''' </summary>
Friend Class clsMusicFile
    ''' <summary>
    ''' Unknown (-1) is what the Suffix setter assigns for any suffix it does not recognise.
    ''' </summary>
    Friend Enum menuFormat
        Unknown = -1
        Mid = 0
        Mp3 = 1
        Wav = 2
    End Enum
    Friend Enum menuSourceType
        SingleFile = 0
        MedColl = 1
    End Enum
    ''' <summary>
    ''' Decides how mstrSource is read: for SingleFile it is a folder joined with File, otherwise it
    ''' is a collection name that gets the V5 collection suffix appended.
    ''' </summary>
    Friend meintSourceType As menuSourceType
    Friend meintLocation As clsFile.menuLocation
    Friend mstrSource As String
    Friend mstrFileBase As String
    ''' <summary>
    ''' Private so it changes only through Suffix, which keeps meintFormat consistent with it.
    ''' </summary>
    Private mstrSuffix As String
    Friend meintFormat As menuFormat
    Friend mstrComposer As String
    Friend mstrTitle As String
    Friend mstrPerformer As String
    ''' <summary>
    ''' Treated as seconds: Info splits it into minutes and seconds with division and Mod by 60.
    ''' </summary>
    Friend mintLength As Integer
    Friend mintFileLen As Integer
    Friend mblnEnabled As Boolean
    ''' <summary>
    ''' Private so every change goes through Caption, which recomputes mintCaptionHash.
    ''' </summary>
    Private mstrCaption As String
    Friend mintCaptionHash As Integer

    Friend Sub New(ByVal veintSourceType As menuSourceType, ByVal veintLocation As clsFile.menuLocation, ByVal vstrSource As String, ByVal vstrFile As String, ByVal vblnEnabled As Boolean)

        meintSourceType = veintSourceType
        mstrSource = vstrSource
        ' Suffix must be stored before the next line, because NoSuffix is passed mstrSuffix; the
        ' property also sets meintFormat.
        Suffix = SuffixOfFile(vstrFile, True)
        mstrFileBase = NoSuffix(vstrFile, mstrSuffix, False)
        mstrComposer = ""
        mstrTitle = ""
        mstrPerformer = ""
        mintLength = 0
        mintFileLen = 0
        meintLocation = veintLocation
        mblnEnabled = vblnEnabled
        ' Assigning an empty string rather than leaving Nothing lets the setter compute a hash,
        ' since GetHashCode on Nothing would throw; CalcCaption can fill in the real caption
        ' later.
        Caption = ""

    End Sub
    ''' <summary>
    ''' Builds an entry that already has its metadata; the location is always Installed and the
    ''' entry starts disabled.
    ''' </summary>
    Friend Sub New(ByVal veintSourceType As menuSourceType, ByVal vstrSource As String, ByVal vstrFile As String, ByVal vstrComposer As String, ByVal vstrTitle As String, ByVal vstrPerformer As String, ByVal vintLength As Integer, ByVal vintFileLen As Integer)

        meintSourceType = veintSourceType
        meintLocation = clsFile.menuLocation.Installed
        mstrSource = vstrSource
        Suffix = SuffixOfFile(vstrFile, True)
        mstrFileBase = NoSuffix(vstrFile, mstrSuffix, False)
        mstrComposer = vstrComposer
        mstrTitle = vstrTitle
        mstrPerformer = vstrPerformer
        mintLength = vintLength
        mintFileLen = vintFileLen
        mblnEnabled = False
        Caption = ""

    End Sub

    ''' <summary>
    ''' Resets every field so that IsEmpty becomes True and the format becomes Unknown.
    ''' </summary>
    Friend Sub Clear()

        meintSourceType = menuSourceType.SingleFile
        meintLocation = clsFile.menuLocation.NotFound
        mstrSource = ""
        mstrFileBase = ""
        Suffix = ""
        mstrComposer = ""
        mstrTitle = ""
        mstrPerformer = ""
        mintLength = 0
        mintFileLen = 0
        mblnEnabled = False
        Caption = ""

    End Sub

    ''' <summary>
    ''' Writes six lines in a fixed order: full file name, composer, title, performer, length and
    ''' file length; source type, source, location and enabled state are not written.
    ''' </summary>
    Friend Sub Save(ByVal swr As System.IO.StreamWriter)

        swr.WriteLine(IOText(mstrFileBase & mstrSuffix))
        swr.WriteLine(IOText(mstrComposer))
        swr.WriteLine(IOText(mstrTitle))
        swr.WriteLine(IOText(mstrPerformer))
        swr.WriteLine(DataStr(mintLength))
        swr.WriteLine(DataStr(mintFileLen))

    End Sub

    Friend ReadOnly Property Info(ByVal vUser As clsUser) As String
        Get

            Dim intMin As Integer
            Dim intSec As Integer
            Dim sbdInfo As New System.Text.StringBuilder
            Dim p As Integer
            Dim strComposer As String
            Dim strPath As String

            ' An empty entry yields an empty string instead of a header with no data.
            If IsEmpty Then
                Info = ""
            Else

                sbdInfo.Append(Ty("Sie hören:§04970§") & vbCrLf & vbCrLf)

                If mstrComposer <> "" Then
                    ' Turns "Last, First" into "First Last", e.g. "Bach, Johann" gives p = 5 and
                    ' "Johann Bach"; a name containing "/" is shown unchanged.
                    p = InStr(mstrComposer, ", ")
                    If p > 0 And InStr(mstrComposer, "/") = 0 Then
                        strComposer = Mid(mstrComposer, p + Len(", ")) & " " & Left(mstrComposer, p - 1)
                    Else
                        strComposer = mstrComposer
                    End If
                    sbdInfo.Append(Ty("Komponist:§04971§") & " " & strComposer & vbCrLf)
                End If

                If mstrTitle <> "" Then
                    sbdInfo.Append(Ty("Titel:§04972§") & " " & mstrTitle & vbCrLf)
                End If

                If mstrPerformer <> "" Then
                    sbdInfo.Append(Ty("Interpret:§04973§") & " " & mstrPerformer & vbCrLf)
                End If

                If mintLength > 0 Then
                    ' For example, 185 seconds gives 3 minutes and 5 seconds, shown with two
                    ' second digits as 3:05.
                    intMin = CInt(Int(mintLength / 60))
                    intSec = mintLength Mod 60
                    sbdInfo.Append(Ty("Dauer:§04974§") & " " & CultStr(intMin) & ":" & CultStrDigits(intSec, 2, True) & vbCrLf)
                End If

                ' The header appended above makes this always true, so a blank line always
                ' separates metadata from the file details.
                If sbdInfo.Length > 0 Then
                    sbdInfo.Append(vbCrLf)
                End If

                sbdInfo.Append(Ty("Dateiname:§04975§") & " " & Me.File & vbCrLf)

                If meintSourceType = menuSourceType.SingleFile Then
                    strPath = PathAndFile(mstrSource, Me.File)
                Else
                    strPath = mstrSource & ": " & Me.File
                End If
                sbdInfo.Append(Ty("Speicherort:§04976§") & " " & strPath & vbCrLf)

                ' Only when the performer matches one of these three spellings is a source note
                ' with clsURL.MidiSource added.
                Select Case mstrPerformer

                    Case "Max Mustermann", "Mustermann, Max", "Mustermann"

                        sbdInfo.Append(vbCrLf & Tx(Ty("Quelle: ~1§04977§"), clsURL.MidiSource))

                End Select

                Info = sbdInfo.ToString

            End If

        End Get
    End Property

    ''' <summary>
    ''' Uses "Composer - Title" when both are set, e.g. "Bach - Air", only the non-empty one when
    ''' just one is set, and falls back to the full file name when both are empty.
    ''' </summary>
    Friend Sub CalcCaption()

        If String.IsNullOrEmpty(mstrTitle) And String.IsNullOrEmpty(mstrComposer) Then
            Caption = mstrFileBase & mstrSuffix
        ElseIf String.IsNullOrEmpty(mstrTitle) Then
            Caption = mstrComposer
        ElseIf String.IsNullOrEmpty(mstrComposer) Then
            Caption = mstrTitle
        Else
            Caption = mstrComposer & " - " & mstrTitle
        End If

    End Sub

    Friend Property Caption() As String
        Get
            Return mstrCaption
        End Get
        Set(ByVal Value As String)

            mstrCaption = Value
            ' The cached hash lets CaptionAndPrivateMatch reject most mismatches without comparing
            ' whole strings.
            mintCaptionHash = mstrCaption.GetHashCode

        End Set
    End Property

    Friend ReadOnly Property PlaybackPathFile(ByVal vUser As clsUser) As String
        Get

            If meintSourceType = menuSourceType.SingleFile Then
                PlaybackPathFile = PathAndFile(mstrSource, Me.File)
            Else
                ' For a collection, the collection file name is formed from mstrSource plus the V5
                ' suffix, and the audio item is requested by base name together with the user's
                ' temp path.
                PlaybackPathFile = gMediaCollManagerMusic.GetMed(WithSuffix(mstrSource, gstrSUFFIX_MI(genuVersion.V5)), genuMT.Aud, mstrFileBase, gInstallInfo.TempPath(vUser))
            End If

        End Get
    End Property
    Friend ReadOnly Property PlaybackPathFilePCM(ByVal vUser As clsUser) As String
        Get

            PlaybackPathFilePCM = PlaybackPathFile(vUser)

            ' Only MP3 content is passed on for PCM conversion; WAV, MIDI and unknown formats
            ' return the plain playback path.
            If meintFormat = menuFormat.Mp3 Then
                PlaybackPathFilePCM = gMediaCollManagerMusic.GetMedPCM(PlaybackPathFilePCM, WithSuffix(mstrSource, gstrSUFFIX_MI(genuVersion.V5)), mstrFileBase, gInstallInfo.TempPath(vUser))
            End If

        End Get
    End Property
    Friend ReadOnly Property IsPrivate() As Boolean
        Get
            Return meintLocation = clsFile.menuLocation.Personal
        End Get
    End Property
    Friend ReadOnly Property Path() As String
        Get
            If meintSourceType <> menuSourceType.SingleFile Then
                ' A collection entry has no folder; the unexpected case is reported, yet the
                ' collection name is still returned.
                UnexpectedCase("")
            End If
            Return mstrSource
        End Get
    End Property
    Friend ReadOnly Property File() As String
        Get
            Return mstrFileBase & mstrSuffix
        End Get
    End Property
    Friend ReadOnly Property FileBase() As String
        Get
            Return mstrFileBase
        End Get
    End Property
    Friend ReadOnly Property IsEmpty() As Boolean
        Get
            Return String.IsNullOrEmpty(mstrFileBase)
        End Get
    End Property
    Friend Function CaptionAndPrivateMatch(ByVal vComp As clsMusicFile) As Boolean

        ' Equal hashes do not guarantee equal captions, so the strings are compared next; unequal
        ' hashes are enough to reject.
        If mintCaptionHash <> vComp.mintCaptionHash Then
            Return False
        ElseIf Caption <> vComp.Caption Then
            Return False
        ElseIf IsPrivate <> vComp.IsPrivate Then
            Return False
        Else
            Return True
        End If

    End Function
    Friend Property Suffix() As String
        Get
            Return mstrSuffix
        End Get
        Set(ByVal Value As String)

            mstrSuffix = Value

            ' The match ignores case, and ".MPG" also counts as MP3. For example ".ogg" or the
            ' empty suffix set by Clear gives Unknown.
            Select Case UCase(mstrSuffix)

                Case ".WAV"
                    meintFormat = menuFormat.Wav

                Case ".MID", ".MIDI"
                    meintFormat = menuFormat.Mid

                Case ".MP3", ".MPG"
                    meintFormat = menuFormat.Mp3

                Case Else
                    meintFormat = menuFormat.Unknown

            End Select

        End Set
    End Property

End Class
